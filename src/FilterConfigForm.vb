' Edits a data-processing filter profile in a dialog. On load, the form takes the profile from the
' shared setup configuration and copies its fields into the trimming, interpolation,
' external-process grid and statistics controls. After that, any edit to those controls enables
' SaveButton1, which serves as the form's only record that something changed. Save copies the
' controls back into the profile and writes it as XML to a file chosen in a save dialog. Loading a
' file or the factory defaults replaces the profile and hands it to the configuration at once. OK
' pushes control edits to the configuration only when SaveButton1 is enabled.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text


Public Class FilterConfigForm
    'globals

    Friend myfilterprofile As FilterConfigDatum

    Private main As Main
    ''' <summary>
    ''' Its FilterProfile is where the form's profile comes from at load, and where OK, Load Profile
    ''' and Factory Default send it.
    ''' </summary>
    Private config As SetupConfig
    Private log As LogHandler

    Private grapheditform As TrialGraphEditForm
    Private tableeditform As TrialTableEditForm

    'flag to recalc (need recalc of new initial levels and anything else)
    Private trimmingChanged As Boolean

    ''' <summary>
    ''' The configuration and log references are stored before InitializeComponent. Change handlers
    ''' that log exceptions can then reach log if designer code raises their events while it sets
    ''' control values.
    ''' </summary>
    Public Sub New(ByRef main As Main)
        MyBase.New

        Me.main = main
        Me.config = main.Config
        Me.log = main.log

        Me.InitializeComponent()

        FilterProfileFormInit()

    End Sub

    ''' <summary>
    ''' Setting DialogResult on a form shown modally closes it, so Escape cancels without copying
    ''' any control values to config.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try

            If e.KeyValue = Keys.Escape Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            End If


        Catch ex As Exception
        End Try
    End Sub

    Private Sub FilterProfileFormInit()

    End Sub

    ''' <summary>
    ''' LoadProfile with no file name takes the profile from config. It must run before
    ''' PopulateProfileFormData, which dereferences myfilterprofile on every line.
    ''' </summary>
    Private Sub FilterConfigForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadProfile()
            PopulateProfileFormData()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each assignment below can raise the change handlers, which enable SaveButton1. The form
    ''' counts as unchanged only because the last steps reset that flag.
    ''' </summary>
    Private Sub PopulateProfileFormData()

        Try

            ProfileNameLabel.Text = myfilterprofile.profileName
            ProfileNotesTextBox.Text = myfilterprofile.profileNotes

            'Trimming
            TrimRepeatedCheckBox.Checked = myfilterprofile.trimRepeated
            TrimZerosCheckBox.Checked = myfilterprofile.trimZeros
            TrimRangeCheckBox.Checked = myfilterprofile.trimRange
            RangeLimitTextBox.Text = myfilterprofile.trimRangeLimit
            ' Both groups follow the profile's dropout setting here, because assigning
            ' ProcessDropoutsCheckBox runs its CheckedChanged handlers only when the checked state
            ' actually changes.
            TrimControlsEnable(myfilterprofile.dropOutProcess)

            'Interpolation set by index
            Select Case myfilterprofile.interpolationTypeIndex
                ' Index 1, 2 or 3 selects InterpLinear, InterpQuad or InterpDiff. Any other index
                ' leaves the radio buttons as they were, so an earlier profile's choice stays
                ' visible.
                Case 1 : Me.InterpLinearRadioButton.Checked = True
                Case 2 : Me.InterpQuadRadioButton.Checked = True
                Case 3 : Me.InterpDiffRadioButton.Checked = True
            End Select

            InterpControlsEnable(myfilterprofile.dropOutProcess)
            ProcessDropoutsCheckBox.Checked = myfilterprofile.dropOutProcess

            'External Processing


            With Me.DataGridView
                'clear the list
                .Rows.Clear()

                ' The row count comes from extProcNames, and the other three arrays are read at
                ' the same index, so they must be at least as long. With three names, the rows are
                ' numbered 1, 2, 3 in the first column. A shorter array throws, is logged, and
                ' skips the statistics buttons and the Save reset below.
                For i = 0 To myfilterprofile.extProcNames.Length - 1
                    .Rows.Add(i + 1, myfilterprofile.extProcFilterNames(i), myfilterprofile.extProcNames(i), myfilterprofile.extProcSwitches(i), myfilterprofile.extProcUseDropout(i))
                Next
            End With

            'interp method for statistics - set by index
            Select Case myfilterprofile.statInterpolationTypeIndex
                Case 1 : Me.StatInterpLinearRadioButton.Checked = True
                Case 2 : Me.StatInterpQuadRadioButton.Checked = True
                Case 3 : Me.StatInterpDiffRadioButton.Checked = True
            End Select

            'reload opptions
            trimmingChanged = False
            ' This runs after every assignment above, which undoes the MarkSomethingChanged calls
            ' those assignments triggered. OKButton1_Click relies on this to tell real edits from
            ' loading.
            SaveButton1.Enabled = False

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Copies control values back into myfilterprofile without writing a file. profileName is not
    ''' touched here; SaveButton1_Click sets it. If no radio button in a group is checked, that
    ''' group's index keeps its previous value.
    ''' </summary>
    Private Sub SaveProfileFormData()

        Try

            'save controls
            myfilterprofile.profileNotes = ProfileNotesTextBox.Text

            'Trimming
            myfilterprofile.trimRepeated = TrimRepeatedCheckBox.Checked
            myfilterprofile.trimZeros = TrimZerosCheckBox.Checked
            myfilterprofile.trimRange = TrimRangeCheckBox.Checked
            myfilterprofile.trimRangeLimit = RangeLimitTextBox.Text

            'dropout processing
            myfilterprofile.dropOutProcess = ProcessDropoutsCheckBox.Checked


            If InterpLinearRadioButton.Checked Then
                myfilterprofile.interpolationTypeIndex = 1
            ElseIf InterpQuadRadioButton.Checked Then
                myfilterprofile.interpolationTypeIndex = 2
            ElseIf InterpDiffRadioButton.Checked Then
                myfilterprofile.interpolationTypeIndex = 3
            End If

            'external processing 
            With Me.DataGridView
                ' Each grid row r is written into slot r of the existing arrays, and the arrays
                ' are never resized. The grid must therefore not have more rows than the arrays. A
                ' larger index throws, is logged, and leaves the statistics choice unsaved. Cell
                ' 0, the row number, is not stored.
                For r = 0 To .Rows.Count - 1
                    myfilterprofile.extProcFilterNames(r) = .Rows(r).Cells(1).Value
                    myfilterprofile.extProcNames(r) = .Rows(r).Cells(2).Value
                    myfilterprofile.extProcSwitches(r) = .Rows(r).Cells(3).Value
                    myfilterprofile.extProcUseDropout(r) = .Rows(r).Cells(4).Value
                Next
            End With

            'interp method for statistics - set by index
            If StatInterpLinearRadioButton.Checked Then
                myfilterprofile.statInterpolationTypeIndex = 1
            ElseIf StatInterpQuadRadioButton.Checked Then
                myfilterprofile.statInterpolationTypeIndex = 2
            ElseIf StatInterpDiffRadioButton.Checked Then
                myfilterprofile.statInterpolationTypeIndex = 3

            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' An empty name means the profile currently held by config. An existing file is deserialized.
    ''' A missing file shows a message and falls back to a new default FilterConfigDatum.
    ''' </summary>
    Private Sub LoadProfile(Optional filename As String = "")

        Try

            If filename = "" Then
                'nothing, pass back default config
                myfilterprofile = config.FilterProfile
            ElseIf (My.Computer.FileSystem.FileExists(filename) = True) Then
                myfilterprofile = ReadFilterProfile(filename)
            Else
                MessageBox.Show("LoadProfile failed - File not found. Using default profile.")
                myfilterprofile = New FilterConfigDatum
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' If deserialization hits one of the three caught errors, a warning is shown and the default
    ''' profile created first is returned instead of Nothing. Other exceptions pass to the caller
    ''' after the stream is closed in Finally.
    ''' </summary>
    Friend Function ReadFilterProfile(ByVal filestring As String) As FilterConfigDatum
        Dim profile As New FilterConfigDatum

        Dim reader As FileStream = New FileStream(filestring, FileMode.Open)
        Try

            Dim serializer As XmlSerializer = New XmlSerializer(GetType(FilterConfigDatum))
            profile = CType(serializer.Deserialize(reader), FilterConfigDatum)

        Catch e As FileNotFoundException
            MessageBox.Show("Profile not found.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch e As NullReferenceException
            MessageBox.Show("Profile corrupt(Null).", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch e As InvalidOperationException
            MessageBox.Show("Profile corrupt(InvalidOP).", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            reader.Close()
        End Try

        Return profile

    End Function

    ''' <summary>
    ''' Serializes myfilterprofile exactly as it stands, so callers copy control values in first
    ''' with SaveProfileFormData. Without a file name, it asks through the save dialog, and an empty
    ''' answer means the user cancelled, so nothing is written.
    ''' </summary>
    Friend Sub WriteDataProcProfile(Optional filename As String = "")
        Dim serializer As XmlSerializer
        Dim tr As TextWriter = Nothing
        Dim filestring As String = ""

        Try
            If filename <> "" Then
                filestring = filename
            Else
                filestring = SelectSaveFilterProfileFilename()
            End If

            If filestring = "" Then
                Exit Sub
                'canceled
            End If

            'write the list to file
            Dim xsn As XmlSerializerNamespaces = New XmlSerializerNamespaces
            ' An empty prefix and namespace pair keeps the serializer from adding its default xsi
            ' and xsd namespace declarations to the root element.
            xsn.Add("", "")

            'create writer
            serializer = New XmlSerializer(GetType(FilterConfigDatum))
            ' False overwrites any existing file rather than appending. The text is encoded with
            ' Windows code page 1252.
            tr = New StreamWriter(filestring, False, Encoding.GetEncoding(1252))

            'use the serializer to write directly to stream
            serializer.Serialize(tr, myfilterprofile, xsn)

        Catch e As Exception
            log.LogException(e)
            MessageBox.Show("External Process List save failed.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        ' Closing happens outside the Try, so the writer is closed both after a successful write
        ' and after a logged failure.
        If tr IsNot Nothing Then
            tr.Close()
        End If


    End Sub

    Private Sub SaveExtProcList()


    End Sub

    Private Sub StoreDataProcProfile(Optional filename As String = "")

        Try


            Dim filestring As String


            If filename <> "" Then
                filestring = filename
            Else
                filestring = SelectSaveFilterProfileFilename()
            End If

            If filestring = "" Then
                Exit Sub
                'canceled
            End If

            SaveProfileFormData()
            WriteDataProcProfile(filestring)


        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Returns an empty string on cancel or on an exception. Every caller treats that as "do
    ''' nothing".
    ''' </summary>
    Private Function SelectSaveFilterProfileFilename(Optional initialfilename As String = "") As String

        Dim filestring As String = ""

        Try
            SaveFileDialog1.Title = "Data Processing Profile"
            ' Both the save dialog and the open dialog start in latestDataProcProfileDirectory and
            ' update it. The next dialog of either kind therefore opens in the folder used last.
            SaveFileDialog1.InitialDirectory = latestDataProcProfileDirectory
            ' With DereferenceLinks off, picking a shortcut returns the path of the shortcut file
            ' itself, not its target.
            SaveFileDialog1.DereferenceLinks = False
            SaveFileDialog1.FileName = initialfilename
            SaveFileDialog1.Filter = "Data Processing Profile (*.dpp)|*.dpp|All Files (*.*)|*.*"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                filestring = SaveFileDialog1.FileName

                'store directory
                latestDataProcProfileDirectory = Path.GetDirectoryName(filestring)

            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return filestring

    End Function
    ''' <summary>
    ''' Mirrors SelectSaveFilterProfileFilename: an empty result means cancelled, and a chosen file
    ''' updates the shared last directory.
    ''' </summary>
    Private Function SelectLoadFilterProfileFilename() As String

        Dim filestring = ""

        Try
            OpenFileDialog1.Title = "Data Processing Profile"
            OpenFileDialog1.InitialDirectory = latestDataProcProfileDirectory
            OpenFileDialog1.DereferenceLinks = False
            OpenFileDialog1.FileName = "*.dpp"
            OpenFileDialog1.Filter = "Data Processing Profile (*.dpp)|*.dpp|All Files (*.*)|*.*"

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                filestring = OpenFileDialog1.FileName
                'store directory
                latestDataProcProfileDirectory = Path.GetDirectoryName(filestring)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return filestring

    End Function

    ''' <summary>
    ''' The range limit label is switched along with its text box, so the whole trimming group looks
    ''' disabled while dropouts are not processed.
    ''' </summary>
    Private Sub TrimControlsEnable(value As Boolean)
        Try
            If value = True Then
                TrimRepeatedCheckBox.Enabled = True
                TrimZerosCheckBox.Enabled = True
                TrimRangeCheckBox.Enabled = True
                RangeLimitTextBox.Enabled = True
                RangeLimitLabel.Enabled = True
            Else
                TrimRepeatedCheckBox.Enabled = False
                TrimZerosCheckBox.Enabled = False
                TrimRangeCheckBox.Enabled = False
                RangeLimitTextBox.Enabled = False
                RangeLimitLabel.Enabled = False

            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' This handler and ProcessDropoutsCheckBox_CheckedChanged both handle
    ''' ProcessDropoutsCheckBox.CheckedChanged. The interpolation buttons end in the same state
    ''' whichever runs first.
    ''' </summary>
    Private Sub UseInterpCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ProcessDropoutsCheckBox.CheckedChanged

        Try

            If ProcessDropoutsCheckBox.Checked Then
                InterpControlsEnable(True)
            Else
                InterpControlsEnable(False)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub InterpControlsEnable(value As Boolean)
        Try
            If value = True Then
                InterpLinearRadioButton.Enabled = True
                InterpQuadRadioButton.Enabled = True
                InterpDiffRadioButton.Enabled = True
            Else
                InterpLinearRadioButton.Enabled = False
                InterpQuadRadioButton.Enabled = False
                InterpDiffRadioButton.Enabled = False
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog is prefilled with the last saved file name. Choosing a file such as Noisy.dpp
    ''' stores "Noisy.dpp" for next time and renames the profile to "Noisy". The file is written,
    ''' but config is not updated here. Save stays enabled afterwards, so a later OK still copies
    ''' the edits to config.
    ''' </summary>
    Private Sub SaveButton1_Click(sender As Object, e As EventArgs) Handles SaveButton1.Click
        Dim filestring As String = ""

        Try

            filestring = SelectSaveFilterProfileFilename(latestDataProcProfileFileName)
            If filestring = "" Then
                Return
            End If
            'remember 
            latestDataProcProfileFileName = Path.GetFileName(filestring)

            'rename this profile
            myfilterprofile.profileName = Path.GetFileNameWithoutExtension(filestring)
            ProfileNameLabel.Text = Path.GetFileNameWithoutExtension(filestring)


            SaveProfileFormData()
            WriteDataProcProfile(filestring)

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The user confirms before anything is replaced. A read that fails in a caught way still
    ''' yields a default profile, and that default is what reaches config.
    ''' </summary>
    Private Sub LoadButton1_Click(sender As Object, e As EventArgs) Handles LoadButton1.Click
        Dim filestring = ""

        Try
            filestring = SelectLoadFilterProfileFilename()
            If filestring = "" Then
                Exit Sub
            End If

            ' Config gets the new profile before the controls are refilled.
            ' PopulateProfileFormData then disables Save, so pressing OK right after a load does
            ' not copy anything again.
            If MessageBox.Show("This will overwrite settings.  Proceed?", "Question", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then

                myfilterprofile = ReadFilterProfile(filestring)

                'use this as current by sending to config. 
                'will be heard and reloaded
                config.FilterProfile = myfilterprofile

                PopulateProfileFormData()
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Like a file load, repopulating clears the Save flag, so OK leaves the defaults just sent to
    ''' config as they are.
    ''' </summary>
    Private Sub LoadFactoryDefaultButton_Click(sender As Object, e As EventArgs) Handles LoadFactoryDefaultButton.Click

        Try

            If MessageBox.Show("This will overwrite settings.  Proceed?", "Question", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                'defaults
                myfilterprofile = New FilterConfigDatum

                ' Used as current at once, as a loaded profile is.
                config.FilterProfile = myfilterprofile
                PopulateProfileFormData()
            End If


        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Control values are not copied. A profile picked with Load Profile or Factory has already
    ''' been sent to config.
    ''' </summary>
    Private Sub CancelButton1_Click(sender As Object, e As EventArgs) Handles CancelButton1.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' SaveButton1.Enabled is the dirty flag set by MarkSomethingChanged. When it is off, config
    ''' keeps whatever profile it already holds. Exceptions here are swallowed without logging, and
    ''' the form then stays open.
    ''' </summary>
    Private Sub OKButton1_Click(sender As Object, e As EventArgs) Handles OKButton1.Click
        Try

            If Me.SaveButton1.Enabled = True Then
                SaveProfileFormData()
                config.FilterProfile = myfilterprofile
            End If

            Me.Close()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Trimming and interpolation controls follow the dropout setting together. Toggling it also
    ''' counts as an edit.
    ''' </summary>
    Private Sub ProcessDropoutsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ProcessDropoutsCheckBox.CheckedChanged

        Try

            If ProcessDropoutsCheckBox.Checked Then
                'Trimming and control group, then Interp options depends
                TrimControlsEnable(True)
                InterpControlsEnable(True)
            Else
                TrimControlsEnable(False)
                InterpControlsEnable(False)
            End If

            MarkSomethingChanged()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets trimmingChanged as well as the Save flag. PopulateProfileFormData clears both when a
    ''' profile is loaded.
    ''' </summary>
    Private Sub TrimmingCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles TrimRepeatedCheckBox.CheckedChanged, TrimZerosCheckBox.CheckedChanged, TrimRangeCheckBox.CheckedChanged
        Try
            trimmingChanged = True
            MarkSomethingChanged()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    Private Sub RangeLimitTextBox_TextChanged(sender As Object, e As EventArgs) Handles RangeLimitTextBox.TextChanged
        Try
            trimmingChanged = True
            MarkSomethingChanged()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The one place the Save flag is set. OKButton1_Click reads it to decide whether to copy
    ''' controls into config.
    ''' </summary>
    Private Sub MarkSomethingChanged()
        Try
            Me.SaveButton1.Enabled = True

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Switching between two buttons in a group raises CheckedChanged on both the one being cleared
    ''' and the one being checked. Either event only marks the form changed.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles InterpQuadRadioButton.CheckedChanged, InterpDiffRadioButton.CheckedChanged, InterpLinearRadioButton.CheckedChanged, StatInterpQuadRadioButton.CheckedChanged, StatInterpDiffRadioButton.CheckedChanged, StatInterpLinearRadioButton.CheckedChanged
        Try
            MarkSomethingChanged()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Edits to any cell, the row number included, mark the form changed. Any events raised while
    ''' PopulateProfileFormData adds rows are undone by its final Save reset.
    ''' </summary>
    Private Sub DataGridView_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView.CellValueChanged
        Try
            MarkSomethingChanged()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
End Class
