' Converts a saved trial's processed data file (.rad) and its raw companion (.rda) from the number
' formatting of one culture to that of another. The user picks a "From" file, optionally gets a
' suggested "To" name with the target culture's name appended, and presses Convert.
' ConvertDataFiles then loads the processed file into a fresh TrialDatum with LoadProcData, writes
' it with SaveProcDataFile, and does the same for the raw file with LoadRawData and
' SaveRawDataFile. The loaders parse numbers with the culture picked in the "From" list and the
' writers format them with the "To" culture. The processed file is read first because the raw
' loader builds its time line from the trial's timePeriod, which only LoadProcData sets.
Imports System.IO
Imports System.Text

Public Class ConvertTrialDataForm

    ''' <summary>
    ''' Owning form; gives access to the shared log, to Config (the ATS II gun rate compared when
    ''' writing headers), and is handed to every new TrialDatum.
    ''' </summary>
    Private mainForm As Main

    ''' <summary>
    ''' Starting folders for the open and save dialogs. Both begin at userDataPath on load and then
    ''' follow the folder of the last file accepted in each dialog.
    ''' </summary>
    Private latestFromDataPath As String
    Private latestToDataPath As String

    ''' <summary>
    ''' Trial being converted. A new TrialDatum replaces it before every load, because LoadProcData
    ''' appends to trialComment and would otherwise add to a previous file's comment.
    ''' </summary>
    Private currentTrial As TrialDatum

    ''' <summary>
    ''' Whole text lines captured while loading, rejoined with single spaces. The three unit lines
    ''' and the data header come from LoadProcData.
    ''' </summary>
    Private speedUnitsLine As String
    Private accelUnitsLine As String
    Private distUnitsLine As String
    Private dataHeaderLine As String
    ''' <summary>
    ''' Version lines: rawVersionLine is set by LoadRawData, procVersionLine by LoadProcData, each
    ''' from the line starting with RALSATO.
    ''' </summary>
    Private rawVersionLine As String
    Private procVersionLine As String

    Friend Sub New(ByRef mainForm As Main)

        ' The reference is stored before InitializeComponent, so anything raised during form setup
        ' can already reach mainForm.
        Me.mainForm = mainForm

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The culture lists are filled first, because every load and save looks up its culture from
    ''' the lists' SelectedItem. The empty trial created here means currentTrial is not Nothing
    ''' before any file is chosen.
    ''' </summary>
    Private Sub ConvertTrialDataForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try


            PopulateCultureSelectionBoxes()

            latestFromDataPath = userDataPath
            latestToDataPath = userDataPath

            currentTrial = New TrialDatum(mainForm)

        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills both culture lists with the same alphabetically sorted English names of the specific
    ''' cultures, so an item index means the same culture in both lists. Later code turns a selected
    ''' name back into a culture by scanning GetCultures again for the first culture with that
    ''' EnglishName.
    ''' </summary>
    Private Sub PopulateCultureSelectionBoxes()

        Try

            FromCultureListBox.Items.Clear()
            ToCultureListBox.Items.Clear()

            Dim Culture As Globalization.CultureInfo
            Dim uiLanguages As New ArrayList

            ' Only specific cultures such as "German (Germany)" are listed, so every entry maps to
            ' a culture that fixes both the decimal and the group separators.
            For Each Culture In Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.SpecificCultures)
                uiLanguages.Add(Culture.EnglishName)
                uiLanguages.Sort()
            Next

            For i = 0 To uiLanguages.Count - 1
                FromCultureListBox.Items.Add(uiLanguages(i))
                ToCultureListBox.Items.Add(uiLanguages(i))
                ' Default to current user uiLanguages.
                If uiLanguages(i) = Globalization.CultureInfo.CurrentCulture.EnglishName Then
                    ' Both lists preselect the user's current culture. If no listed name matches
                    ' it, neither list gets a selection.
                    FromCultureListBox.SelectedIndex = FromCultureListBox.Items.Count - 1
                    ToCultureListBox.SelectedIndex = FromCultureListBox.Items.Count - 1
                End If
            Next

        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The button handlers only delegate and log any exception, so a failure never leaves the form
    ''' through an event.
    ''' </summary>
    Private Sub FromFileButton_Click(sender As Object, e As EventArgs) Handles FromFileButton.Click

        Try
            SelectFromFile()
        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try

    End Sub

    Private Sub ToFileButton_Click(sender As Object, e As EventArgs) Handles ToFileButton.Click

        Try
            SelectToFile()
        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Shows an open dialog for the processed file. After OK, it records the folder and shows the
    ''' path. If UseFromNameBaseCheckBox is checked, it also proposes the "To" name and loads both
    ''' the processed and raw files into currentTrial, so load problems are reported as soon as the
    ''' file is picked rather than on Convert.
    ''' </summary>
    Private Sub SelectFromFile()

        Try

            Dim browsex As New OpenFileDialog()

            browsex.Title = "Select File to Convert From"
            browsex.InitialDirectory = latestFromDataPath

            ' Pre-fills the dialog's name box with the .rad pattern, matching the first filter
            ' entry.
            browsex.FileName = "*.rad"

            browsex.Filter = "Data Files (*.rad)|*.rad|All Files (*.*)|*.*"

            If browsex.ShowDialog() = Windows.Forms.DialogResult.OK Then

                latestFromDataPath = Path.GetDirectoryName(browsex.FileName)

                FromFileTextBox.Text = browsex.FileName
                ' Places the caret at the end so the file name, not the start of a long folder
                ' path, is visible in the box.
                FromFileTextBox.Select(FromFileTextBox.Text.Length, 0)

                If UseFromNameBaseCheckBox.Checked Then

                    ' Pick culture to use
                    Dim cultureString As String = ToCultureListBox.SelectedItem
                    ' The suffix uses the "To" culture's short name. For example,
                    ' "C:\data\run1.rad" with "German (Germany)" selected becomes "C:\data\run1
                    ' de-DE.rad".
                    Dim CultureName As String = ""
                    For Each Culture In Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.SpecificCultures)
                        If Culture.EnglishName = cultureString Then
                            CultureName = Culture.Name
                            Exit For
                        End If
                    Next

                    Dim fname As String = Path.GetFileNameWithoutExtension(browsex.FileName) & " " & CultureName
                    ToFileTextBox.Text = Path.Combine(Path.GetDirectoryName(browsex.FileName), fname & Path.GetExtension(browsex.FileName))
                    ToFileTextBox.Select(ToFileTextBox.Text.Length, 0)

                    ' Load the From data
                    currentTrial = New TrialDatum(mainForm) ' In case there is no .rad data file.

                    ' A missing or unreadable file only produces a message here. Nothing stops the
                    ' raw file check that follows, and currentTrial keeps whatever was read.
                    If Not File.Exists(browsex.FileName) Then
                        MessageBox.Show("Trial Processed Data file not found", "Select From Trial Name")
                    Else
                        If (Not LoadProcData(browsex.FileName, currentTrial)) Then
                            MessageBox.Show("Trial Processed Data file load error using 'From' culture", "Select From Trial Name")
                        End If
                    End If

                    ' The raw file must share the processed file's folder and base name.
                    ' "run1.rad" looks for "run1.rda".
                    Dim rawFilename As String = Path.ChangeExtension(browsex.FileName, ".rda")
                    If Not File.Exists(rawFilename) Then
                        MessageBox.Show("Trial Raw Data file not found", "Select From Trial Name")
                    Else
                        If (Not LoadRawData(rawFilename, currentTrial)) Then
                            MessageBox.Show("Trial Raw Data file load error using 'From' culture", "Select From Trial Name")
                        End If
                    End If

                End If

            End If

        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Shows a save dialog. When a "From" file is set, the suggested name is built exactly as in
    ''' SelectFromFile: the "From" base name plus a space and the "To" culture name, keeping the
    ''' extension.
    ''' </summary>
    Private Sub SelectToFile()

        Try

            Dim browse As New SaveFileDialog()

            browse.Title = "Select File to Convert To"
            browse.InitialDirectory = latestToDataPath

            ' Define a filename based on From file.
            If FromFileTextBox.Text = "" Then
                ' With no "From" file yet, the name box shows only the .rad pattern.
                browse.FileName = "*.rad"
            Else
                ' Pick culture to use
                Dim cultureString As String = ToCultureListBox.SelectedItem
                Dim CultureName As String = ""
                For Each Culture In Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.SpecificCultures)
                    If Culture.EnglishName = cultureString Then
                        CultureName = Culture.Name
                        Exit For
                    End If
                Next

                Dim filename As String = Path.Combine(Path.GetDirectoryName(FromFileTextBox.Text), _
                                                      Path.GetFileNameWithoutExtension(FromFileTextBox.Text) & " " & CultureName _
                                                      & Path.GetExtension(FromFileTextBox.Text))
                browse.FileName = filename
            End If


            browse.Filter = "Data Files (*.rad)|*.rad|All Files (*.*)|*.*"

            If browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                latestToDataPath = Path.GetDirectoryName(browse.FileName)

                ToFileTextBox.Text = browse.FileName
                ToFileTextBox.Select(ToFileTextBox.Text.Length, 0)
            End If

        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Reads a raw file line by line, split on single spaces, as a small state machine. The states
    ''' are: a RALSATO version line, the radar units index, the data type, the sample count N, then
    ''' exactly N+3 sample values. Any line after those is an error. Numbers are parsed with the
    ''' "From" culture. Format errors show a message and return False, and an exception is logged
    ''' and also yields False.
    ''' </summary>
    Private Function LoadRawData(ByVal filePath As String, ByRef trial As TrialDatum) As Boolean
        Try

            Dim cultureString As String = FromCultureListBox.SelectedItem
            Dim CultureName As String = ""
            Dim Culture As Globalization.CultureInfo
            For Each Culture In Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.SpecificCultures)
                If Culture.EnglishName = cultureString Then
                    CultureName = Culture.Name
                    Exit For
                End If
            Next
            ' Use the correct culture info.
            Dim ci As New Globalization.CultureInfo(CultureName)

            ' Extract data from file
            Dim currentLine As String()

            Dim success As Boolean = False
            Dim i As Integer
            Dim j As Integer
            Dim parseState As Integer

            i = 0 ' Current data point number.
            parseState = 0 ' Current location in file.

            ' Parse by whitespace
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(filePath)
                ' With a single-space delimiter, each run of padding spaces becomes empty fields.
                ' That is why every numeric state below skips up to 13 leading empty fields.
                ' SaveRawData pads values to 12 characters, giving at most 11 empty fields before
                ' the number.
                MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                MyReader.SetDelimiters(" ")

                While Not MyReader.EndOfData
                    currentLine = MyReader.ReadFields()

                    Select Case parseState

                        Case 0 ' VERSION
                            If currentLine(0) = "RALSATO" Then
                                rawVersionLine = currentLine(0)
                                For j = 1 To currentLine.Length - 1
                                    rawVersionLine &= " " & currentLine(j)
                                Next
                                parseState += 1
                            Else
                                MessageBox.Show("Raw File Format Error - SW Version")
                                Return False
                            End If

                        Case 1 ' Radar gun unit type
                            ' If the first 13 fields are all empty, or the line has fewer fields
                            ' than that, the index runs past the array. The exception is caught
                            ' below and the load returns False.
                            For j = 0 To 12
                                If currentLine(j) <> "" Then Exit For
                            Next j
                            Dim Value As Single = Convert.ToSingle(currentLine(j), ci)
                            Dim unitNames As String() = [Enum].GetNames(GetType(RadarGunUnits))
                            ' The value is checked against the number of RadarGunUnits names. With
                            ' three names, "2.00" is accepted as index 2 and "3.00" is rejected.
                            If Value < unitNames.Length Then
                                trial.radarUnitsIndex = Value
                            Else
                                MessageBox.Show("Raw File Format Error - Radar Gun Units")
                                Return False
                            End If
                            parseState = 2


                        Case 2 ' Data type count
                            For j = 0 To 12
                                If currentLine(j) <> "" Then Exit For
                            Next j
                            Dim Value As Single = Convert.ToSingle(currentLine(j), ci)
                            trial.rawDataTypeIndex = Value
                            parseState = 3

                        Case 3  ' Size of raw data
                            For j = 0 To 12
                                If currentLine(j) <> "" Then Exit For
                            Next j
                            ' The count is parsed as a Single and stored as an Integer, so
                            ' "100.00", or "100,00" under a comma-decimal culture, gives 100.
                            Dim length As Integer = Convert.ToSingle(currentLine(j), ci)
                            If length > 0 Then
                                ' The arrays get N+3 entries (see the ResizeRawTrialData call):
                                ' 100 samples give indices 0 to 102. SaveRawData writes the count
                                ' back as Length - 3, so a round trip keeps 100.
                                trial.rawLength = length
                                ' ProEssentials often expects or improves with some trailing empty values.
                                ResizeRawTrialData(length + 3, trial)
                                parseState = 4
                            Else
                                MessageBox.Show("Raw File Format Error - Samples Num")
                                Return False
                            End If

                        Case 4
                            For j = 0 To 12
                                If currentLine(j) <> "" Then Exit For
                            Next j
                            ' The time line is index × timePeriod. It is only meaningful if
                            ' LoadProcData has already filled timePeriod on the same trial. At 20
                            ' Hz (0.05 s), sample 40 gets 2.0 s.
                            trial.rawSampleNum(i) = i
                            trial.rawTimeLine(i) = trial.timePeriod * i
                            trial.rawData(i) = Convert.ToSingle(currentLine(j), ci)
                            i += 1
                            ' The state changes after index rawLength + 2 is stored, so exactly
                            ' rawLength + 3 value lines are consumed.
                            If i > trial.rawLength + 2 Then
                                parseState = 5
                            End If

                        Case 5 ' Only bare carriage returns until end of file.
                            ' Reaching this state with more data means the file holds more values
                            ' than its count plus the three padding entries.
                            MessageBox.Show("Raw File Format Error - Samples Num does not match number of samples")
                            Return False ' too many samples.

                    End Select
                End While

            End Using

            ' End of data in any state ends the loop and counts as success, even if fewer samples
            ' than announced were read.
            Return True

        Catch ex As Exception
            mainForm.log.LogException(ex)
            ' After the catch, the function reaches its end and returns the Boolean default,
            ' False.
            MessageBox.Show("Raw File Load Exception Error")
        End Try

    End Function

    ''' <summary>
    ''' Parses a processed data file as a state machine over lines split on single spaces. The
    ''' expected order is: RALSATO version, TRIAL name, date, comment line count, comment lines,
    ''' SAMPLE RATE, SAMPLES, DATA TYPE, UNITS, three unit lines, a column header, procLength data
    ''' rows, and END. Numbers use the "From" culture and dates are tried in several formats. Each
    ''' error shows a message and returns False.
    ''' </summary>
    Private Function LoadProcData(ByVal filePath As String, ByRef trial As TrialDatum) As Boolean
        Try

            Dim cultureString As String = FromCultureListBox.SelectedItem
            Dim CultureName As String = ""
            Dim Culture As Globalization.CultureInfo
            For Each Culture In Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.SpecificCultures)
                If Culture.EnglishName = cultureString Then
                    CultureName = Culture.Name
                    Exit For
                End If
            Next
            ' Use the correct culture info.
            Dim ci As New Globalization.CultureInfo(CultureName)

            ' Extract data from file
            Dim currentLine As String()

            Dim success As Boolean = False
            Dim j As Integer
            Dim i As Integer
            Dim commentSize As Integer
            Dim tempTimePeriodS As Single

            Dim parseState As Integer

            ' Left as the default DateTime if every date parse fails, so a bad date is logged but
            ' never fails the load.
            Dim tempDate As DateTime = New DateTime

            ' Parse by whitespace
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(filePath)
                MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                MyReader.SetDelimiters(" ")
                Dim y As Integer
                Dim row As Integer

                parseState = 0

                While Not MyReader.EndOfData
                    currentLine = MyReader.ReadFields()

                    ' Sample date line is generally shorter than any trailing comment lines, so the comment is
                    ' assumed to be done if the number of elements is 1.
                    If parseState = 2 AndAlso currentLine.Length = 1 Then
                        ' The change happens before the Select, so the same one-field line is
                        ' handled as the comment count in case 3 and the date parse is skipped.
                        parseState = 3
                    End If
                    Select Case parseState

                        Case 0 ' VERSION
                            If currentLine(0) = "RALSATO" Then
                                ' The software version is taken as field 2 of the RALSATO line,
                                ' and the whole line is also kept.
                                trial.swVersion = currentLine(2)
                                procVersionLine = currentLine(0)
                                For j = 1 To currentLine.Length - 1
                                    procVersionLine &= " " & currentLine(j)
                                Next
                                parseState += 1
                            Else
                                MessageBox.Show("File Format Error - SW Version", "Load Data File Error")
                                Return False
                            End If

                        Case 1 ' Name
                            If currentLine(0) = "TRIAL" Then
                                ' The name starts at field 4 because the writer puts "TRIAL NAME
                                ' : " before it, which splits into TRIAL, NAME, an empty field and
                                ' ":". Rejoining with single spaces keeps runs of spaces inside
                                ' the name, since they come back as empty fields.
                                trial.fileName = currentLine(4)
                                For j = 5 To currentLine.Length - 1
                                    trial.fileName &= " " & currentLine(j)
                                Next
                                parseState += 1
                            Else
                                MessageBox.Show("File Format Error - Trial Name", "Load Data File Error")
                                Return False
                            End If

                        Case 2 ' Date - Need to handle none-time difference to when writing data since no cultureinfo can be specified to the DateTime.ToString function.

                            Dim datestring As String

                            ' SaveProcData writes the date in invariant "G" form (MM/dd/yyyy
                            ' HH:mm:ss) followed by dateNoteString. That splits into date, time
                            ' and note fields, so the note in field 2 marks the invariant format.
                            Dim foundDate As Boolean = False

                            If currentLine.Length >= 3 AndAlso currentLine(2) = dateNoteString Then
                                Try
                                    datestring = currentLine(0) & " " & currentLine(1)
                                    tempDate = Convert.ToDateTime(datestring, System.Globalization.DateTimeFormatInfo.InvariantInfo)
                                    foundDate = True
                                Catch ex As Exception
                                    mainForm.log.LogException(ex)
                                    tempDate = New DateTime
                                End Try

                            End If

                            ' Dates without the note are rejoined from all fields and tried first
                            ' with the current culture, then with en-US. Each failed attempt is
                            ' logged and resets tempDate.
                            If Not foundDate Then

                                datestring = currentLine(0)
                                For j = 1 To currentLine.Length - 1
                                    datestring &= " " & currentLine(j)
                                Next

                                Try
                                    tempDate = Convert.ToDateTime(datestring)
                                    foundDate = True
                                Catch ex As Exception
                                    mainForm.log.LogException(ex)
                                    tempDate = New DateTime
                                End Try

                                If Not foundDate Then
                                    Try
                                        ' Default to Windows date and time format. (Since new stored files use invariantinfo.)
                                        Dim cultureEn As New System.Globalization.CultureInfo("en-US")
                                        tempDate = Convert.ToDateTime(datestring, cultureEn)
                                        foundDate = True
                                    Catch ex As Exception
                                        mainForm.log.LogException(ex)
                                        tempDate = New DateTime
                                    End Try
                                End If

                            End If

                            trial.trialDate = tempDate

                            parseState = 3

                        Case 3 ' Size of comments

                            If currentLine.Length = 1 Then

                                ' The count must be the only field on its line. A count of zero
                                ' skips straight to the sample rate.
                                commentSize = Convert.ToInt32(currentLine(0), ci)

                                If commentSize = 0 Then
                                    parseState = 5 ' zero comment.
                                Else
                                    y = commentSize ' Set size to handle
                                    parseState = 4
                                End If
                            Else
                                MessageBox.Show("File Format Error - Comment Size", "Load Data File Error")
                                Return False

                            End If


                        Case 4 ' Comment reading
                            ' Read the comment until required number of Enter marks are read.

                            If y > 0 Then
                                ' Each comment line is rejoined with single spaces. Line breaks go
                                ' only between lines, so a count of 2 with "a b" and "c" builds "a
                                ' b" + CrLf + "c". SaveProcData counts that back as 1 + one CR =
                                ' 2.
                                trial.trialComment &= currentLine(0)
                                For j = 1 To currentLine.Length - 1
                                    trial.trialComment &= " " & currentLine(j)
                                Next
                            End If

                            ' Determine when Enter state or done.
                            y -= 1
                            ' y is decremented for every line consumed, so exactly commentSize
                            ' lines are taken as comment.
                            If y <= 0 Then
                                parseState = 5
                            Else
                                trial.trialComment &= vbCrLf
                            End If

                        Case 5 ' Sample rate
                            If currentLine(0) = "SAMPLE" Then
                                ' "SAMPLE RATE : " plus the rate padded to 7 characters splits as
                                ' SAMPLE, RATE, ":", an empty field and the value. So "20.000"
                                ' sits in field 4 and gives a timePeriod of 1/20 = 0.05 s.
                                tempTimePeriodS = Convert.ToSingle(currentLine(4), ci)
                                If tempTimePeriodS <> 0 Then
                                    tempTimePeriodS = 1 / tempTimePeriodS ' This is sample time in seconds
                                Else
                                    ' A zero rate is rejected before the reciprocal is used,
                                    ' because timePeriod would otherwise be infinite and every
                                    ' time line value would break.
                                    MessageBox.Show("File Error - Invalid SampleRate", "Load Data File Error")
                                    Return False
                                End If
                                trial.samplerate = Convert.ToSingle(currentLine(4), ci)  ' This is sample rate in Hz.
                                trial.timePeriod = tempTimePeriodS
                                parseState += 1
                            Else
                                MessageBox.Show("File Format Error - SampleRate", "Load Data File Error")
                                Return False
                            End If

                        Case 6 ' Sample count - this requires a bit of smartness to determine the number even if it exceeds
                            ' the column amount.

                            ' Find location of number and read from there.
                            ' Redimension number of samples based on this number (if called more than once and the
                            ' number changes or exceeds the current allocated array size.

                            ' This parse logic assumes a maximum of 13 columns from start of Sample count value to the first
                            ' value in the Data type line.  Only a quick review of code is minimally accomplished, so a value of 13 was chosen that
                            ' would allow for reading test data files.  A test data file was created that had the "Samples:     999999 " on
                            ' the line after the "SAMPLE RATE:     20.000 " line.  No report or data reading errors occured, but a different chart
                            ' results and stat results were produced.  The number of data samples on the Data Type

                            ' Set number of samples if appropriate
                            Dim k As Integer
                            ' Takes the first three non-empty fields in turn, each searched within
                            ' 13 fields of the previous one. The third is used as the count only
                            ' if it is the last field on the line. "SAMPLES     :     500" splits
                            ' into SAMPLES at 0, ":" at 5 and "500" at 10 (the last field), giving
                            ' ResizeProcTrialData(501). If the third field is not last, no resize
                            ' happens.
                            For j = 0 To 2
                                For i = k To k + 12
                                    If currentLine(i) <> "" Then Exit For
                                Next i
                                k = i + 1
                                If i = currentLine.Length - 1 Then
                                    ResizeProcTrialData(CDbl(currentLine(i)) + 1, trial)
                                End If
                            Next j

                            ' The arrays end up one longer than the stored count, matching
                            ' SaveProcData, which writes procData.Length - 1.
                            parseState += 1

                        Case 7 ' Data type

                            If currentLine(0) = "DATA" Then
                                Dim valueArrayIndex As Integer = 0
                                ' Go to value after colon.
                                For j = 0 To 20
                                    ' The value comes after the first ":" within the first 21
                                    ' fields. If no colon is there, the search starts at field 0
                                    ' and the first non-empty field is "DATA", which fails to
                                    ' convert and ends the load through the catch.
                                    If currentLine(j) = ":" Then
                                        valueArrayIndex = j + 1
                                        Exit For
                                    End If
                                Next j
                                ' Don't assume correct place or proper value location past the colon.
                                For i = valueArrayIndex To valueArrayIndex + 12
                                    If currentLine(i) <> "" Then Exit For
                                Next i
                                ' The same index fills both the displayed and the calculated data
                                ' type.
                                trial.dataTypeIndex = Convert.ToInt32(currentLine(i), ci)
                                trial.calcDataTypeIndex = Convert.ToInt32(currentLine(i), ci)

                            Else
                                MessageBox.Show("File Format Error - Data Type", "Load Data File Error")
                                Return False

                            End If

                            parseState += 1

                        Case 8 ' Speed unit's selection

                            If currentLine(0) = "UNITS" Then
                                ' Go to value after colon.
                                Dim valueArrayIndex As Integer = 0
                                For j = 0 To 20
                                    If currentLine(j) = ":" Then
                                        valueArrayIndex = j + 1
                                        Exit For
                                    End If
                                Next
                                For i = valueArrayIndex To valueArrayIndex + 12
                                    If currentLine(i) <> "" Then Exit For
                                Next i
                                ' displayUnitsIndex selects the entry in every units name table
                                ' that SaveProcData indexes.
                                trial.displayUnitsIndex = Convert.ToInt32(currentLine(i), ci)
                            Else
                                MessageBox.Show("File Format Error - Units", "Load Data File Error")
                                Return False
                            End If

                            parseState += 1

                        Case 9 ' Speed unit line
                            ' Cases 9 to 12 keep the four lines as text only. SaveProcData
                            ' regenerates these lines from the name tables rather than from them.
                            speedUnitsLine = currentLine(0)
                            For j = 1 To currentLine.Length - 1
                                speedUnitsLine &= " " & currentLine(j)
                            Next
                            parseState += 1

                        Case 10 ' Accel unit line
                            accelUnitsLine = currentLine(0)
                            For j = 1 To currentLine.Length - 1
                                accelUnitsLine &= " " & currentLine(j)
                            Next
                            parseState += 1

                        Case 11 ' Distance unit line
                            distUnitsLine = currentLine(0)
                            For j = 1 To currentLine.Length - 1
                                distUnitsLine &= " " & currentLine(j)
                            Next
                            parseState += 1

                        Case 12 ' Data header name line
                            dataHeaderLine = currentLine(0)
                            For j = 1 To currentLine.Length - 1
                                dataHeaderLine &= " " & currentLine(j)
                            Next
                            parseState += 1

                        Case 13
                            ' Each row's five values are the successive non-empty fields, so
                            ' column widths and padding do not matter. The time column (j = 1) is
                            ' not parsed but recomputed as timePeriod × row: at 0.05 s, row 20
                            ' becomes 1.0.
                            Dim k As Integer = 0
                            For j = 0 To 4
                                For i = k To k + 12
                                    If currentLine(i) <> "" Then Exit For
                                Next i
                                k = i + 1
                                Select Case j

                                    Case 0
                                        trial.sampleNum(row) = Convert.ToInt32(currentLine(i), ci)

                                    Case 1
                                        trial.procTimeLine(row) = trial.timePeriod * row

                                    Case 2
                                        trial.procData(row) = Convert.ToSingle(currentLine(i), ci)

                                    Case 3
                                        trial.procAccel(row) = Convert.ToSingle(currentLine(i), ci)

                                    Case 4
                                        trial.procDist(row) = Convert.ToSingle(currentLine(i), ci)

                                End Select
                            Next

                            ' row starts at 0 and counts consumed rows. After procLength rows
                            ' (indices 0 to procLength - 1), only the END line is accepted.
                            row += 1
                            If row > trial.procLength - 1 Then
                                parseState += 1
                            End If

                        Case 14 ' End of file - Make sure there is just one empty line before eof.
                            ' "END OF FILE" splits with END as field 0. Any later line must also
                            ' start with END.
                            If currentLine(0) <> "END" Then
                                MessageBox.Show("File Format Error - End of File Not Expected", "Load Data File Error")
                                Return False
                            End If

                    End Select
                End While
            End Using

            Return True

        Catch ex As Exception
            mainForm.log.LogException(ex)
            MessageBox.Show("Error Loading Data File ", "Load Data File Error")
        End Try
    End Function

    ''' <summary>
    ''' Builds the raw file text with the "To" culture and writes it, overwriting any existing file.
    ''' An empty result is SaveRawData's failure value, so it is only logged and no file is created.
    ''' The writer is closed in Finally whether or not WriteLine succeeded.
    ''' </summary>
    Private Sub SaveRawDataFile(ByVal fullfilepath As String)

        Dim dataString As String
        Dim sw As StreamWriter = Nothing

        Try
            dataString = SaveRawData(currentTrial)

            If dataString = "" Then
                mainForm.log.LogEvent("Generate Raw Data File returned empty", LogType.Info)

            Else

                ' Pass the file path and the file name to the StreamWriter constructor.
                sw = New StreamWriter(fullfilepath, False)
                sw.WriteLine(dataString)

            End If

        Catch ex As IO.DirectoryNotFoundException
            MsgBox("Couldn't save raw data file " & Path.GetFileNameWithoutExtension(fullfilepath) & " " & ex.Message)
        Catch ex As Exception
            MsgBox("Couldn't save raw data file " & Path.GetFileNameWithoutExtension(fullfilepath) & " " & ex.Message)
        Finally
            If Not sw Is Nothing Then
                sw.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as SaveRawDataFile, for the processed file built by SaveProcData. An empty
    ''' string means the build failed and nothing is written.
    ''' </summary>
    Private Sub SaveProcDataFile(ByVal fullfilepath As String)
        Dim dataString As String
        Dim sw As StreamWriter = Nothing

        Try
            dataString = SaveProcData(currentTrial)

            If dataString = "" Then
                mainForm.log.LogEvent("Generate Proc Data File returned empty", LogType.Info)

            Else
                ' Pass the file path and the file name to the StreamWriter constructor.
                sw = New StreamWriter(fullfilepath, False)
                sw.WriteLine(dataString)

            End If

        Catch ex As IO.DirectoryNotFoundException
            MsgBox("Couldn't save raw data file " & Path.GetFileNameWithoutExtension(fullfilepath) & " " & ex.Message)
        Catch ex As Exception
            MsgBox("Couldn't save raw data file " & Path.GetFileNameWithoutExtension(fullfilepath) & " " & ex.Message)
        Finally
            If Not sw Is Nothing Then
                sw.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds the full processed file text, formatting numbers with the "To" culture and the date
    ''' with the invariant culture. The layout is what LoadProcData expects: header, trial name,
    ''' date with note, comment count and lines, sample rate and count, data type and units, and the
    ''' column header. Fixed-width rows follow, then END OF FILE. Any exception returns "", which
    ''' the file writer treats as nothing to save.
    ''' </summary>
    Private Function SaveProcData(ByRef trial As TrialDatum) As String

        Dim dataString As String = ""
        Dim data As StringBuilder = New StringBuilder()
        Try

            ' Use the correct culture info.
            Dim cultureString As String = ToCultureListBox.SelectedItem
            Dim CultureName As String = ""
            Dim Culture As Globalization.CultureInfo
            For Each Culture In Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.SpecificCultures)
                If Culture.EnglishName = cultureString Then
                    CultureName = Culture.Name
                    Exit For
                End If
            Next
            Dim ci As New Globalization.CultureInfo(CultureName)

            Dim i, j As Integer

            dataString = procVersionLine & vbCrLf

            ' Save file header, to identify as standard processed data file.
            If trial.samplerate = mainForm.Config.ATSIIGunRate Then
                dataString = dataFileHeaderString & " using ATS II"
            Else
                dataString = dataFileHeaderString & " using ATS"
            End If
            ' When storeCultureInfo is set, the header also records the target culture, e.g. ",
            ' format: de-DE".
            If storeCultureInfo Then dataString &= ", format: " & ci.Name
            dataString &= vbCrLf
            dataString &= vbCrLf

            dataString &= "TRIAL NAME".PadRight(12) & ": " & trial.fileName & vbCrLf

            Dim tempDateString As String
            Try
                ' The date always uses invariant "G" so it reads back the same under any culture.
                ' The note appended below tells LoadProcData to parse it with invariant info.
                tempDateString = trial.trialDate.ToString("G", Globalization.DateTimeFormatInfo.InvariantInfo)

            Catch ex As Exception
                mainForm.log.LogException(ex)
                tempDateString = New Date().ToString("G", Globalization.DateTimeFormatInfo.InvariantInfo)
            End Try

            tempDateString &= " " & dateNoteString

            dataString &= tempDateString & vbCrLf

            data.Append(dataString)
            dataString = ""

            ' The row count is one more than the number of CR characters, so "a" + CrLf + "b"
            ' gives 2. A comment that is Nothing is written as a count of 0 with no comment lines.
            Dim tempRows As Integer = 1

            If trial.trialComment Is Nothing Then
                dataString &= "0" & vbCrLf
            Else

                ' Determine number of rows.
                Dim tempChars = trial.trialComment.ToCharArray

                For j = 0 To tempChars.Length - 1
                    If tempChars(j) = vbCr Then tempRows += 1
                Next

                dataString &= tempRows.ToString(ci) & vbCrLf
                dataString &= trial.trialComment & vbCrLf

            End If

            data.Append(dataString)
            dataString = ""

            ' Create display file data.
            dataString &= vbCrLf
            ' The rate uses three decimals in the target culture, e.g. 20 under de-DE becomes
            ' "20,000", padded to 7 characters.
            dataString &= "SAMPLE RATE".PadRight(12) & ": " & trial.samplerate.ToString("F3", ci).PadLeft(7) & vbCrLf
            ' Writes one less than the array length. The loader adds the one back when it resizes.
            dataString &= "SAMPLES".PadRight(12) & ": " & (trial.procData.Length - 1).ToString("F0", ci).PadLeft(7) & vbCrLf

            dataString &= vbCrLf

            ' The indexes pick names from the shared name tables. An index outside a table throws,
            ' and the whole build returns "".
            dataString &= "DATA TYPE".PadRight(12) & ": " & trial.dataTypeIndex.ToString("F0", ci).PadLeft(6) & " : " & DataTypeNames(trial.dataTypeIndex) & vbCrLf
            dataString &= "UNITS".PadRight(12) & ": " & trial.displayUnitsIndex.ToString("F0", ci).PadLeft(6) & " : " & DisplayUnitsNames(trial.displayUnitsIndex) & vbCrLf
            dataString &= "Speed Units".PadRight(12) & ": " & SpeedUnitsNames(trial.displayUnitsIndex) & vbCrLf
            dataString &= "Accel Units".PadRight(12) & ": " & AccelUnitsNames(trial.displayUnitsIndex) & vbCrLf
            dataString &= "Dist  Units".PadRight(12) & ": " & DistanceUnitsNames(trial.displayUnitsIndex) & vbCrLf

            dataString &= vbCrLf & vbCrLf

            dataString &= "  Sample   Time   Speed   Accel     Dist" & vbCrLf
            data.Append(dataString)
            dataString = vbCrLf
            ' One row per procTimeLine entry, each preceded by a line break. Columns are padded to
            ' 7, 8, 8, 8 and 9 characters to line up under the header.
            For i = 0 To trial.procTimeLine.Length - 1
                ' Provide limited functionality to avoid extremely long data writes.
                If i > 999999 Then
                    ' Stops after index 999999, so at most 1,000,000 rows are written whatever the
                    ' array size.
                    Exit For
                End If

                ' Arrays shorter than procTimeLine are tolerated: a missing sample number is
                ' replaced by the row index, and a missing acceleration or distance is written as
                ' 0.
                If i < trial.sampleNum.Length Then
                    dataString &= trial.sampleNum(i).ToString("F0", ci).PadLeft(7)
                Else
                    dataString &= i.ToString("F0", ci).PadLeft(7)
                End If
                ' Values are clamped so they fit their column: time and speed at 9999.99,
                ' acceleration within ±999.99, distance at 99999.99.
                If trial.procTimeLine(i) > 9999.99 Then
                    dataString &= 9999.99.ToString("F2", ci).PadLeft(8)
                Else
                    dataString &= trial.procTimeLine(i).ToString("F2", ci).PadLeft(8)
                End If
                ' Speed points marked as graphNullData are written as 0, not as the marker value.
                If trial.procData(i) = graphNullData Then
                    dataString &= 0.ToString("F2", ci).PadLeft(8)
                ElseIf trial.procData(i) > 9999.99 Then
                    dataString &= 9999.99.ToString("F2", ci).PadLeft(8)
                Else
                    dataString &= trial.procData(i).ToString("F2", ci).PadLeft(8)
                End If
                If i < trial.procAccel.Length Then
                    If trial.procAccel(i) > 999.99 Then
                        dataString &= 999.99.ToString("F2", ci).PadLeft(8)
                    ElseIf trial.procAccel(i) < -999.99 Then
                        dataString &= (-999.99).ToString("F2", ci).PadLeft(8)
                    Else
                        dataString &= trial.procAccel(i).ToString("F2", ci).PadLeft(8)
                    End If
                Else
                    dataString &= 0.ToString("F2", ci).PadLeft(8)
                End If
                If i < trial.procDist.Length Then
                    If trial.procDist(i) > 99999.99 Then
                        dataString &= 99999.99.ToString("F2", ci).PadLeft(9)
                    Else
                        dataString &= trial.procDist(i).ToString("F2", ci).PadLeft(9)
                    End If
                Else
                    dataString &= 0.ToString("F2", ci).PadLeft(9)
                End If

                data.Append(dataString)
                dataString = vbCrLf
            Next

            ' The last row already ends with a line break, so END OF FILE lands on its own line
            ' for the loader's END check.
            dataString = dataString & "END OF FILE"

            data.Append(dataString)

            SaveProcData = data.ToString

        Catch ex As Exception
            MessageBox.Show("Error in SaveProcData", "Save Processed Data")
            mainForm.log.LogException(ex)
            SaveProcData = ""

        End Try

    End Function

    ''' <summary>
    ''' Builds the raw file text: header, then radarUnitsIndex, dataTypeIndex and the sample count,
    ''' each with two decimals padded to 12 characters, then one value per line. Numbers use the
    ''' "To" culture, so 12.5 becomes "12,50" under de-DE and is read back with de-DE selected as
    ''' "From". Any exception returns "".
    ''' </summary>
    Private Function SaveRawData(ByRef trial As TrialDatum) As String

        Dim dataString As String = ""
        Dim data As StringBuilder = New StringBuilder()
        Try

            ' Use the correct culture info.
            Dim cultureString As String = ToCultureListBox.SelectedItem
            Dim CultureName As String = ""
            Dim Culture As Globalization.CultureInfo
            For Each Culture In Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.SpecificCultures)
                If Culture.EnglishName = cultureString Then
                    CultureName = Culture.Name
                    Exit For
                End If
            Next
            Dim ci As New Globalization.CultureInfo(CultureName)

            Dim i As Integer

            dataString = rawVersionLine & vbCrLf

            ' Make sure there is a header, to identify as standard raw data file.
            If trial.samplerate = mainForm.Config.ATSIIGunRate Then
                dataString = dataFileHeaderString & " using ATS II radar gun"
            Else
                dataString = dataFileHeaderString & " using ATS radar gun"
            End If
            If storeCultureInfo Then dataString &= ",  format: " & ci.Name
            dataString &= vbCrLf

            dataString = dataString & trial.radarUnitsIndex.ToString("F2", ci).PadLeft(12) & vbCrLf
            dataString = dataString & trial.dataTypeIndex.ToString("F2", ci).PadLeft(12) & vbCrLf
            ' The count written is three less than the array length, matching the three padding
            ' entries LoadRawData adds. A 103-entry array writes "100.00", which reloads as 103
            ' entries.
            dataString = dataString & (trial.rawData.Length - 3).ToString("F2", ci).PadLeft(12)

            data.Append(dataString)

            ' Every entry is written, including the three padding entries, which is exactly the
            ' N+3 lines the loader reads.
            For i = 0 To trial.rawData.Length - 1
                dataString = vbCrLf & trial.rawData(i).ToString("F2", ci).PadLeft(12)

                data.Append(dataString)
            Next

            SaveRawData = data.ToString

        Catch ex As Exception
            MessageBox.Show("Error in SaveRawData", "Save Raw Data")
            mainForm.log.LogException(ex)
            SaveRawData = ""

        End Try

    End Function

    ''' <summary>
    ''' Resizes the three raw arrays to length entries, keeping existing values. A length of 0 or
    ''' less leaves one-element arrays. Length 103 gives upper bound 102.
    ''' </summary>
    Private Sub ResizeRawTrialData(ByVal length As Integer, ByRef trial As TrialDatum)
        Try
            Dim x As Integer
            If length > 0 Then
                x = length - 1
            Else
                x = 0
            End If
            ReDim Preserve trial.rawSampleNum(x)
            ReDim Preserve trial.rawData(x)
            ReDim Preserve trial.rawTimeLine(x)

        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resizes all seven processed arrays to the same upper bound and sets procLength to their
    ''' entry count. A length of 0 or less gives procLength 1. LoadProcData's row loop relies on
    ''' procLength matching these arrays.
    ''' </summary>
    Private Sub ResizeProcTrialData(ByVal length As Integer, ByRef trial As TrialDatum)
        Try
            Dim x As Integer
            If length > 0 Then
                x = length - 1
            Else
                x = 0
            End If
            trial.procLength = x + 1
            ' If these arrays are going to grow, then the trimData must grow too.
            ' Even though the new trimdata data should initially be NULLDATA,
            ' the trim button operations will convert all points to the limited
            ' range based on CutData.
            ReDim Preserve trial.sampleNum(x)
            ' ReDim Preserve keeps the values already in range. New entries start at the element
            ' type's default.
            ReDim Preserve trial.procTimeLine(x)
            ReDim Preserve trial.trimData(x)
            ReDim Preserve trial.inclPoint(x)
            ReDim Preserve trial.procData(x)
            ReDim Preserve trial.procAccel(x)
            ReDim Preserve trial.procDist(x)

        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try
    End Sub

    Private Sub ConvertButton_Click(sender As Object, e As EventArgs) Handles ConvertButton.Click

        Try
            ConvertDataFiles()
        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the conversion. It checks that the "From" file exists, loads the processed file into a
    ''' fresh trial with the "From" culture and writes it to the "To" path, then does the same for
    ''' the raw .rda file beside each path. The first load failure halts the sequence, so the
    ''' processed file may already be written when the raw load fails. Write errors are reported by
    ''' the save routines themselves and do not stop the sequence.
    ''' </summary>
    Private Sub ConvertDataFiles()

        Try

            If Not File.Exists(FromFileTextBox.Text) Then
                MessageBox.Show("""From"" file " & FromFileTextBox.Text & " not found.  Conversion halted.", "Convert File")
                Return
            End If

            ' A fresh trial keeps a comment from the file picked in SelectFromFile from being
            ' appended twice. Loading the processed file first supplies the timePeriod that
            ' LoadRawData uses for its time line.
            currentTrial = New TrialDatum(mainForm)
            ' Load the proc file using the From culture with date, sample rate, data type to data, speed, accel and distance.
            If LoadProcData(FromFileTextBox.Text, currentTrial) Then

                ' Save proc file using the To culture.
                SaveProcDataFile(ToFileTextBox.Text)

            Else
                MessageBox.Show("Error converting Processed Data file.  Conversion halted.", "Convert File")
                Return
            End If

            Dim rawfile As String = Path.ChangeExtension(FromFileTextBox.Text, ".rda")
            If LoadRawData(rawfile, currentTrial) Then

                ' Save raw file using the To culture.
                rawfile = Path.ChangeExtension(ToFileTextBox.Text, ".rda")
                ' The raw output goes beside the "To" file: "run1 de-DE.rad" gives "run1
                ' de-DE.rda".
                SaveRawDataFile(rawfile)

            Else
                MessageBox.Show("Error converting Raw Data file.  Conversion halted.", "Convert File")
                Return
            End If

            MessageBox.Show("Conversion complete", "Convert File")


        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try

    End Sub
End Class
