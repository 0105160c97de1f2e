' Handles keyboard shortcuts, toolbar buttons and menu items for the main window, and loads the
' data-processing filter profile from XML. Main_KeyDown drops bare modifier presses and runs a
' two-step logging shortcut: Alt+L arms it, and a following Alt+letter toggles or saves. Every
' other key goes to KeyHandler, which reads the live modifier state and dispatches
' Ctrl/function-key commands. KeyHandler shares form-level state across calls: logKeyArmed,
' selectInsertCount, and the two paste buffers SelectTrialClipboard (cut, by file path) and
' SelectTrialCopyBoard (copy, by trial index). Toolbar and menu handlers wrap the same shared
' operations in Try blocks; most log exceptions, a few swallow them silently.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Diagnostics
Imports System.Xml.Serialization

'Main Window functions for Dialog,List,Key, menu
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    '----------------- Form Variables ----------------------
    'local vars to main

    Friend Sub LoadDataProcProfile(Optional ByVal filename As String = "")
        ' Declared outside the Try so the chosen path exists before any branch runs.
        Dim profileFilePath As String = ""

        Try
            ' An empty filename selects the default profile file in the user's application data
            ' folder; any other value is used as a full path.
            If filename = "" Then
                profileFilePath = Path.Combine(userAppDataPath, defaultDataProcProfileFileName)
            Else
                profileFilePath = filename
            End If

            ' A missing file is not an error: the profile is silently replaced with a fresh
            ' FilterConfigDatum and no message is shown.
            If My.Computer.FileSystem.FileExists(profileFilePath) = True Then
                ' The stream is opened outside the inner Try so the Finally below can always close
                ' it. If opening itself throws, only the outer Catch runs, and
                ' Config.FilterProfile keeps whatever value it had before.
                Dim ProfileStream As New IO.FileStream(profileFilePath, FileMode.Open)
                Try
                    ' XmlSerializer reports malformed or mismatched XML as
                    ' InvalidOperationException, which the third Catch below turns into default
                    ' settings.
                    Dim serializer As New XmlSerializer(GetType(FilterConfigDatum))
                    Config.FilterProfile = serializer.Deserialize(ProfileStream)
                Catch ex As System.IO.FileNotFoundException
                    ' Each handled failure shows a warning and then resets the profile to a new
                    ' FilterConfigDatum. After these cases Config.FilterProfile is never left
                    ' holding a partly read object.
                    MessageBox.Show("External Process List not found; using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Config.FilterProfile = New FilterConfigDatum
                Catch ex As NullReferenceException
                    MessageBox.Show("External Process List corrupt(Null); using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Config.FilterProfile = New FilterConfigDatum
                Catch ex As InvalidOperationException
                    MessageBox.Show("External Process List corrupt(InvalidOP); using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Config.FilterProfile = New FilterConfigDatum
                Finally
                    ' Runs on success and on every failure path, so the file handle is released
                    ' even when deserialization throws.
                    ProfileStream.Close()
                End Try
            Else
                Config.FilterProfile = New FilterConfigDatum
            End If

        Catch ex As Exception
            ' Any exception not handled above, including one from opening the stream, is only
            ' logged; the profile is not reset in that case.
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Form-level KeyDown handler that sits in front of KeyHandler and implements the armed Alt+L
    ''' logging shortcuts.
    ''' </summary>
    Private Sub Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            ' A bare Shift, Ctrl or Alt press leaves before the disarm at the end of the method.
            ' Holding Alt while moving from L to the next letter therefore keeps the armed state
            ' alive.
            If e.KeyCode = Keys.ShiftKey Or e.KeyCode = Keys.ControlKey Or e.KeyCode = Keys.Menu Then
                '"Return" here to not clear Log key pressed first
                Exit Sub
            End If

            ' L, F, R, I, T, W and C are consumed here whatever the modifiers are. Only keys
            ' outside these seven cases are forwarded to KeyHandler.
            Select Case e.KeyCode
                Case Keys.L
                    ' Alt+L arms only when not already armed. A second Alt+L in a row falls
                    ' through to the disarm below, so pressing it twice cancels the sequence.
                    If GetModKeyState() = ModKeyStates.Alt Then
                        If logKeyArmed = False Then
                            logKeyArmed = True
                            ' Leaves before the disarm so the armed flag survives until the next
                            ' keystroke.
                            Exit Sub
                        End If
                    End If

                Case Keys.F
                    If GetModKeyState() = ModKeyStates.Alt Then
                        ' Without a preceding Alt+L, Alt+F does nothing at all. Once armed, each
                        ' press flips file logging to the opposite of logFileMode.
                        If logKeyArmed Then
                            If logFileMode = False Then
                                ChangeFileLogMode(True)
                            Else
                                ChangeFileLogMode(False)
                            End If
                        End If
                    End If

                Case Keys.R
                    If GetModKeyState() = ModKeyStates.Alt Then
                        If logKeyArmed Then
                            ' Same toggle pattern as file logging, driven by logScreenMode.
                            If logScreenMode = False Then
                                ChangeScreenLogMode(True)
                            Else
                                ChangeScreenLogMode(False)
                            End If
                        End If
                    End If

                Case Keys.I
                    If GetModKeyState() = ModKeyStates.Alt Then
                        If logKeyArmed Then
                            ' Same toggle pattern again, driven by logVerboseMode.
                            If logVerboseMode = False Then
                                ChangeVerboseLogMode(True)
                            Else
                                ChangeVerboseLogMode(False)
                            End If
                        End If
                    End If

                Case Keys.T
                    If GetModKeyState() = ModKeyStates.Alt Then
                        If logKeyArmed Then
                            ' The guard runs before TrialData is indexed with activeTrialIndex, so
                            ' no save is attempted when no active trial is valid.
                            If ActiveTrialValid() Then
                                SaveTestTrialData(TrialData(activeTrialIndex))
                            End If
                        End If
                    End If

                Case Keys.W
                    If GetModKeyState() = ModKeyStates.Alt Then
                        If logKeyArmed Then
                            If ActiveTrialValid() Then
                                SaveThisTrial(activeTrialIndex, 1)
                            End If
                        End If
                    End If

                Case Keys.C
                    If GetModKeyState() = ModKeyStates.Alt Then
                        If logKeyArmed Then
                            ' Unlike the other armed keys, conversion needs no active-trial check
                            ' here.
                            ConvertTrialData()
                        End If
                    End If

                Case Else
                    ' Only the key code is passed on; KeyHandler reads the modifier state itself.
                    KeyHandler(e.KeyCode)

            End Select

            ' Every non-modifier key that reaches this line disarms the sequence, so the arm lasts
            ' for one keystroke. Example: Alt+L then Alt+F toggles file logging, but Alt+L, X,
            ' Alt+F leaves the F press without effect.
            logKeyArmed = False

        Catch ex As Exception
            ' If an exception is thrown before the disarm line, logKeyArmed keeps its current
            ' value.
            log.LogException(ex)
        End Try

    End Sub

    'Captures Key Function data from steering wheel Buttons or from Keyboard
    Friend Sub KeyHandler(ByVal keypressed As Integer, Optional ByVal keystate As ModKeyStates = ModKeyStates.None)

        ' The modifier state is read live at this point, replacing any value passed in. Callers
        ' therefore cannot force a modifier combination through the optional argument.
        keystate = GetModKeyState()

        Try

            Select Case keypressed

                ' F2 and F3 set RecordMode to 0 or 1 before calling RecordData, the same pairing
                ' used by the record toolbar buttons and menu items.
                Case Keys.F2
                    RecordMode = 0
                    RecordData()

                Case Keys.F3
                    RecordMode = 1
                    RecordData()

                Case Keys.F4
                    UploadData()

                Case Keys.F10
                    ' F10 opens the File menu only when no modifier is held.
                    If keystate = ModKeyStates.None Then
                        FileMenuItem.Select()
                    End If

                Case Keys.O
                    If keystate = ModKeyStates.Ctrl Then
                        LoadDataFile()
                    End If

                Case Keys.S
                    If keystate = ModKeyStates.Ctrl Then
                        ' Ctrl+S saves the selected trials starting from activeTrialIndex;
                        ' Ctrl+Shift+S saves all trials starting from index 0.
                        SaveTrials(DialogSaveOption.SaveSelected, activeTrialIndex, 1)
                    ElseIf keystate = ModKeyStates.CtrlShift Then
                        SaveTrials(DialogSaveOption.SaveAll, 0, 1)
                    End If

                Case Keys.P
                    If keystate = ModKeyStates.Ctrl Then
                        PrintOpenDialog()
                    End If

                Case Keys.Q
                    If keystate = ModKeyStates.Ctrl Then
                        Me.Close()
                    End If

                Case Keys.H
                    If keystate = ModKeyStates.Ctrl Then
                        StartHelpContents()
                    End If

                Case Keys.X
                    If keystate = ModKeyStates.Ctrl Then
                        ' Ctrl+X acts as a cut: it confirms with the user, keeps the trials' full
                        ' file paths as a paste buffer, then removes the trials from memory.
                        Dim Selection() As Integer = Trials.GetSelectedArray()
                        Dim DialogRes As System.Windows.Forms.DialogResult
                        ' One selected trial gets a message with its file name; any other count,
                        ' including zero, gets the plural message with the count.
                        If Selection.Length = 1 Then
                            DialogRes = MessageBox.Show("Delete Trial " & TrialData(Selection(0)).fileName & " from memory?", _
                        "Delete Trial", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        Else
                            DialogRes = MessageBox.Show("Delete these " & CStr(Selection.Length) & " trials from memory?", _
                        "Delete Trial", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        End If
                        If DialogRes = System.Windows.Forms.DialogResult.OK Then
                            'added to support back-up of cut operation
                            ReDim SelectTrialClipboard(Selection.Length - 1)
                            For i As Integer = 0 To Selection.Length - 1
                                ' Paths are captured before the trials are deleted from memory.
                                ' Pasting a cut reloads the trials from disk by path rather than
                                ' by index.
                                SelectTrialClipboard(i) = TrialData(Selection(i)).fullFileName
                            Next
                            DeleteSelectedFromMemory(Selection, False)
                        End If
                        'reset copy board
                        SelectTrialCopyBoard = Nothing
                    End If

                Case Keys.Delete
                    ' Delete and Shift+Delete remove the selection after the same confirmation as
                    ' cut, but keep no paste buffer.
                    If keystate = ModKeyStates.None Or keystate = ModKeyStates.Shift Then
                        Dim Selection() As Integer = Trials.GetSelectedArray()
                        Dim DialogRes As System.Windows.Forms.DialogResult
                        If Selection.Length = 1 Then
                            DialogRes = MessageBox.Show("Delete Trial " & TrialData(Selection(0)).fileName & " from memory?", _
                        "Delete Trial", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        Else
                            DialogRes = MessageBox.Show("Delete these " & CStr(Selection.Length) & " trials from memory?", _
                        "Delete Trial", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        End If
                        If DialogRes = System.Windows.Forms.DialogResult.OK Then
                            DeleteSelectedFromMemory(Selection, False)
                        End If
                    End If

                Case Keys.C
                    If keystate = ModKeyStates.Ctrl Then
                        ' Ctrl+C stores trial indices, not data. It clears the cut buffer so the
                        ' next paste uses these indices, which are read against TrialData at paste
                        ' time.
                        SelectTrialCopyBoard = Trials.GetSelectedArray()
                        SelectTrialClipboard = Nothing
                    Else
                        'Don't insert and reset copy count if non-copy event
                    End If

                Case Keys.V
                    If keystate = ModKeyStates.Ctrl Then
                        Dim CopyName As String = ""
                        ' The cut buffer takes priority over the copy buffer; only one of them is
                        ' normally set, because cut and copy each clear the other.
                        If SelectTrialClipboard IsNot Nothing Then
                            For i As Integer = 0 To SelectTrialClipboard.Length - 1
                                ' The code treats the last TrialData entry as the trial just
                                ' loaded, and names and flags it as changed.
                                LoadFile(SelectTrialClipboard(i))
                                ' The name depends on how many pastes have run in a row. The first
                                ' Ctrl+V gives "Copy of X", the second consecutive one "Copy 2 of
                                ' X", and the third "Copy 3 of X".
                                If selectInsertCount = 0 Then
                                    CopyName = "Copy of " & TrialData(TrialData.Length - 1).fileName
                                Else
                                    CopyName = "Copy " & (selectInsertCount + 1).ToString & " of " & TrialData(TrialData.Length - 1).fileName
                                End If
                                UpdateTrialName(TrialData.Length - 1, CopyName)
                                MarkTrialChanged(TrialData.Length - 1, True)
                            Next
                            ' Incremented once per paste operation, not once per trial. Every
                            ' trial pasted in the same operation shares one numbering.
                            selectInsertCount += 1
                        ElseIf SelectTrialCopyBoard IsNot Nothing Then
                            For i As Integer = 0 To SelectTrialCopyBoard.Length - 1
                                ' Copies are made from in-memory data for each stored index, so no
                                ' file access is needed on this path.
                                CopyTrialFromData(SelectTrialCopyBoard(i))
                                If selectInsertCount = 0 Then
                                    CopyName = "Copy of " & TrialData(TrialData.Length - 1).fileName
                                Else
                                    CopyName = "Copy " & (selectInsertCount + 1).ToString & " of " & TrialData(TrialData.Length - 1).fileName
                                End If
                                UpdateTrialName(SelectTrialCopyBoard(i), CopyName)
                                MarkTrialChanged(SelectTrialCopyBoard(i), True)
                            Next
                            selectInsertCount += 1
                        Else
                            'Do nothing - both buffers empty
                        End If
                    Else
                        'Don't insert and reset copy count if CTRL+V hit separately
                    End If

                Case Keys.A
                    If keystate = ModKeyStates.Ctrl Then
                        ' A one-element array holding the SelectAllTrials value is what
                        ' SelectTrial receives to select every trial.
                        Dim selArray(0) As Integer
                        selArray(0) = SelectAllTrials
                        SelectTrial(selArray)
                    End If

                Case Keys.E
                    If keystate = ModKeyStates.Ctrl Then
                        ' Ctrl+E enters the same graph edit mode as the toolbar button.
                        EditGraphMode()
                    End If

            End Select

            'The Copy-Insert count is cleared by any key OTHER than CTRL+V
            If Not (keypressed = Keys.V And keystate = ModKeyStates.Ctrl) Then
                selectInsertCount = 0
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    '-----------------------TOOLBAR HANDLERS ---------------------------------
    '~~~File Menu and Tool Bar~~~~
    Private Sub ToolBarOpenDataToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenDataToolStripButton.Click

        ' Exceptions from opening a file here are swallowed without logging, unlike the matching
        ' File menu handler.
        Try
            LoadDataFile()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolBarSaveDataToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDataToolStripButton.Click

        Try
            ' The toolbar save always uses the active-trial option with a start index of 0.
            SaveTrials(DialogSaveOption.SaveActiveTrial, 0, 1)
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub ToolBarPrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Try
            ' Same print path as Ctrl+P in KeyHandler.
            PrintOpenDialog()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub


    '~~~~~~~~~~Record Menu and Tool Bar ~~~~~~~~~~~~~~~
    'Simply Call RecordData() to handle errors
    Private Sub ToolBarRecordTriggerToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordTriggerToolStripButton.Click
        Try
            ' Mode 0 matches F2 and the Trigger Mode menu item; RecordMode must be set before
            ' RecordData runs.
            RecordMode = 0
            RecordData()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ToolBarRecordKeyboardToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordKeyboardToolStripButton.Click
        Try
            ' Mode 1 matches F3 and the Keyboard Mode menu item.
            RecordMode = 1
            RecordData()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ToolBarRecordUploadToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordUploadToolStripButton.Click
        Try
            ' Same upload path as F4 and the Upload menu item.
            UploadData()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub


    Private Sub ToolBarShowTrialsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowTrialsToolStripButton.Click
        Try
            ' Failures while showing this window and the other windows below are swallowed without
            ' logging.
            ShowTrialsWindow()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolBarShowGraphToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowGraphToolStripButton.Click
        Try
            ShowGraphWindow()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolBarShowStatsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowStatsToolStripButton.Click
        Try
            ShowStatsWindow()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolBarEditGraphToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditGraphToolStripButton.Click
        Try
            EditGraphMode()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolBarEditTableToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditTableToolStripButton.Click
        Try
            EditTableMode()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolBarReadCoordinatesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadCoordinatesToolStripButton.Click
        Try
            ' Unlike the neighbouring view buttons, failures here are logged.
            ReadCoordinates()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    '---------- MENU Handlers ----------------
    Private Sub FileExitMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileExitMenuItem.Click
        Try
            ' Closing goes through the form's normal close sequence, the same path Ctrl+Q uses.
            Me.Close()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub FileOpenMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileOpenMenuItem.Click
        Try
            LoadDataFile()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub FileSetupLoadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupLoadMenuItem.Click
        Try
            ' Setup-file and user-default operations are delegated to Setup; this handler only
            ' adds logging around the call.
            Setup.LoadSetupFile()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub FileSetupSaveMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupSaveMenuItem.Click
        Try
            Setup.SaveSetupFile("")
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub FileSetupLoadFactoryMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupLoadFactoryMenuItem.Click
        Try
            LoadFactoryDefaultSetup()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub FileLoadUserDefaultsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadUserDefaultsMenuItem.Click
        Try
            Setup.LoadUserDefaults()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub FileSaveUserDefaultsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveUserDefaultsMenuItem.Click
        Try
            Setup.SaveUserDefaults()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub FileSaveActiveTrialMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSaveActiveTrialMenuItem.Click
        Try
            SaveTrials(DialogSaveOption.SaveActiveTrial, 0, 1)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub FileSaveSelectedTrialsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSaveSelectedTrialsMenuItem.Click
        Try
            ' The menu version passes 0 as the start index, whereas Ctrl+S passes
            ' activeTrialIndex.
            SaveTrials(DialogSaveOption.SaveSelected, 0, 1)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub FileSaveAllTrialsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSaveAllTrialsMenuItem.Click
        Try
            SaveTrials(DialogSaveOption.SaveAll, 0, 1)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub FileCloseAllTrialsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllTrialsMenuItem.Click
        Try
            Dim DialogRes As System.Windows.Forms.DialogResult
            ' One confirmation covers the whole operation; each unsaved trial then gets its own
            ' prompt below.
            DialogRes = MessageBox.Show("This will close all trials.  Continue?", "Close All Trials", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If DialogRes = DialogResult.OK Then
                'changes are first checked for in order to NOT delete without prompting to save
                With Trials.DataGridView
                    ' Rows are scanned before anything is deleted. A falsy value in cell 4 marks a
                    ' trial with unsaved changes, and the row position x is passed to SaveTrials
                    ' as the trial index.
                    For x As Integer = 0 To .Rows.Count - 1
                        If Not .Rows(x).Cells(4).Value Then
                            ' The trial number is shown 1-based (row 0 appears as "Trial 1"), with
                            ' the name taken from cell 1.
                            DialogRes = MessageBox.Show("Trial " & CStr(x + 1) & ":  """ & .Rows(x).Cells(1).Value & """ has changed.  Save changes?", "TelteRex", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                            ' Cancel on any prompt aborts the whole close-all, so no trial is
                            ' removed even if earlier ones were already saved. No skips saving
                            ' that trial and continues.
                            If DialogRes = DialogResult.Cancel Then
                                Exit Sub
                            ElseIf DialogRes = DialogResult.Yes Then
                                SaveTrials(DialogSaveOption.SaveSingleTrial, x, 1)
                            End If
                        End If
                    Next
                End With
                ' Removal runs only after every prompt has been answered. The current grid
                ' selection is what gets passed for deletion.
                DeleteSelectedFromMemory(Trials.GetSelectedArray(), True)
                ' The graph legend is rebuilt after the trials are removed so it no longer lists
                ' them.
                Graph.InitGraphLegend()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub FileCopyTrialMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyTrialMenuItem.Click
        Try
            CopyTrialDataFile()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub FileDeleteTrialMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteTrialMenuItem.Click
        Try
            DeleteTrialDataFile()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub FileConvertTrialMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileConvertTrialMenuItem.Click
        Try
            ConvertTrialData()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphSettingsViewMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSettingsViewMenuItem.Click
        Try
            Graph.ShowGraphSettingsMenu()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphSettingsResetGraphMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSettingsResetGraphMenuItem.Click
        Try
            Graph.ResetViewColors()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphSettingsResetTextMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSettingsResetTextMenuItem.Click
        Try
            Graph.ResetViewText()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphSettingsResetAllMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSettingsResetAllMenuItem.Click
        Try
            Graph.ResetViewAll()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphSettingsUserLoadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSettingsUserLoadMenuItem.Click
        Try
            Dim DialogRes As System.Windows.Forms.DialogResult
            ' Confirms before loading the default graph settings file over the current settings.
            DialogRes = MessageBox.Show("This will overwrite current Graph Settings.  Continue?", "Load Default Graph Settings")
            If DialogRes = DialogResult.OK Then
                Setup.LoadGraphSettingsFile(configGraphDefaultFileName)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphSettingsLoadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSettingsLoadMenuItem.Click
        Try
            Dim DialogRes As System.Windows.Forms.DialogResult
            DialogRes = MessageBox.Show("This will overwrite current Graph Settings.  Continue?", "Load Graph Settings")
            If DialogRes = DialogResult.OK Then
                ' An empty file name is passed here, whereas the user-default load above passes
                ' configGraphDefaultFileName.
                Setup.LoadGraphSettingsFile("")
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphSettingsSaveMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSettingsSaveMenuItem.Click
        Try
            ' Writes graph settings with an empty file name, unlike the default save below, which
            ' targets configGraphDefaultFileName.
            Setup.WriteGraphConfig("")
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphSettingsUserSaveMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSettingsUserSaveMenuItem.Click
        Try
            Dim DialogRes As System.Windows.Forms.DialogResult
            DialogRes = MessageBox.Show("This will overwrite the Graph Default Settings.  Continue?", "Save Default Graph Settings")
            If DialogRes = DialogResult.OK Then
                ' Only after confirmation is the default graph settings file overwritten.
                Setup.WriteGraphConfig(configGraphDefaultFileName)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub


    Private Sub RecordTriggerModeMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TriggerModeMenuItem.Click
        Try
            ' Same as F2 and the trigger toolbar button.
            RecordMode = 0
            RecordData()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RecordKeyboardModeMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyboardModeMenuItem.Click
        Try
            ' Same as F3 and the keyboard toolbar button.
            RecordMode = 1
            RecordData()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RecordUploadFromGunMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadFromGunMenuItem.Click
        Try
            UploadData()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub TrialsViewMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrialsViewMenuItem.Click
        Try
            ShowTrialsWindow()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this runs on SelectedIndexChanged, so it fires for code-driven changes
    ''' too.
    ''' </summary>
    Private Sub TrialsSelectComboBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrialsSelectComboBox.SelectedIndexChanged

        Try
            'only processor change if user caused event
            If Not TrialSelectComboBoxRemoteSelect Then
                ' The combo box index is used directly as the trial index. A cleared selection
                ' gives -1, and that value is passed on unchanged.
                Dim selector As ToolStripComboBox = CType(sender, ToolStripComboBox)
                Dim selArray(0) As Integer
                selArray(0) = selector.SelectedIndex
                ' SelectTrial takes an array, so the single index is wrapped in a one-element
                ' array.
                SelectTrial(selArray)
            End If
        Catch ex As Exception
            ' Selection failures are logged and leave the previous selection in place.
            log.LogException(ex)
        End Try

    End Sub

End Class
