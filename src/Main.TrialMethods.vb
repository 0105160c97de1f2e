Imports System.IO
Imports System.Text
Imports System.Globalization

Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing


Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " -  MEMBER VARIABLES - "

#Region " Classes used as members "

#End Region

#Region " Data etc "

    ' all of the tiral data goes into this array
    '  the trials array is re-dimenioned via redim preserve each
    '   time the number of trials increase

#End Region

#Region " Controls "

#End Region

#Region " Preset "

#End Region

#End Region         ' MEMBER VARIABLES

#Region " Trial Methods "

    ''' <summary>
    ''' Two dialogs in sequence: first pick an existing file, then pick a destination name. Nothing
    ''' is copied if either dialog is cancelled or the destination equals the source.
    ''' </summary>
    Friend Sub CopyTrialDataFile()        ' Copy trial data file(s)
        ' presents New OPEN DIALOG - Select and copy to SAVE
        Dim result1 As String = ""
        Dim result2 As String = ""
        Try
            OpenFileDialog1.Title = "Copy Trial Data File - Select File To Copy"
            ' Browsing starts in the most recent data folder, and the save step below reuses the
            ' source's folder, so a copy lands next to its original by default.
            OpenFileDialog1.InitialDirectory = latestDataDirectory
            OpenFileDialog1.DereferenceLinks = False
            OpenFileDialog1.FileName = "Select File To Copy"
            OpenFileDialog1.Filter = "Data Files (*.rad)|*.rad|All Files (*.*)|*.*"
            Dim res As DialogResult = OpenFileDialog1.ShowDialog()
            If res = Windows.Forms.DialogResult.OK Then
                result1 = OpenFileDialog1.FileName
            End If
            ' The title is cleared because OpenFileDialog1 is a form-level control reused by other
            ' methods with their own settings.
            OpenFileDialog1.Title = ""
            If result1 = "" Then
                Exit Sub    '----------------------------------------------------------------------->
            End If

            SaveFileDialog1.Title = "Select Destination File Name To Copy " & System.IO.Path.GetFileNameWithoutExtension(result1)
            ' The destination dialog opens in the folder of the chosen source file, not in
            ' latestDataDirectory.
            SaveFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(result1)
            SaveFileDialog1.DereferenceLinks = False
            SaveFileDialog1.FileName = "*.rad"
            SaveFileDialog1.Filter = "Data Files (*.rad)|*.rad|All Files (*.*)|*.*"
            Dim res2 As DialogResult = SaveFileDialog1.ShowDialog()
            If res2 = Windows.Forms.DialogResult.OK Then
                result2 = SaveFileDialog1.FileName
            End If
            SaveFileDialog1.Title = ""
            ' The paths are compared as plain strings, so only an identical spelling of the source
            ' path counts as the same file here.
            If (result2 = "") Or (result2 = result1) Then
                Exit Sub    '----------------------------------------------------------------------->
            End If

            ' The third argument is True, so an existing destination file is replaced without a
            ' further prompt beyond what the save dialog itself shows.
            My.Computer.FileSystem.CopyFile(result1, result2, True)
            ' The companion file shares the base name and path and swaps only the extension. For
            ' example, a source run1.rad copied to run2.rad also copies run1.rda to run2.rda when
            ' run1.rda exists. A missing companion is simply skipped.
            Dim tempresult1 As String = System.IO.Path.ChangeExtension(result1, "rda")
            If My.Computer.FileSystem.FileExists(tempresult1) Then
                Dim tempresult2 As String = System.IO.Path.ChangeExtension(result2, "rda")
                My.Computer.FileSystem.CopyFile(tempresult1, tempresult2, True)
            End If
        Catch ex As Exception
            ' Any failure, including a failure of the .rda copy after the .rad copy succeeded, is
            ' only logged, so a partial copy can remain on disk.
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletion happens only after both a file choice and an OK on the confirmation box; Cancel at
    ''' either point leaves everything untouched.
    ''' </summary>
    Friend Sub DeleteTrialDataFile()        ' Delete trial data file(s)
        ' presents New OPEN DIALOG - Select and confirm the delete
        Dim result1 As String = ""
        Dim result2 As String = ""
        Try
            OpenFileDialog1.Title = "Delete Trial Data File"
            OpenFileDialog1.InitialDirectory = latestDataDirectory
            OpenFileDialog1.DereferenceLinks = False
            OpenFileDialog1.FileName = "*.rad"
            OpenFileDialog1.Filter = "Data Files (*.rad)|*.rad|All Files (*.*)|*.*"
            Dim res As DialogResult = OpenFileDialog1.ShowDialog()
            If res = Windows.Forms.DialogResult.OK Then
                result1 = OpenFileDialog1.FileName
            End If
            OpenFileDialog1.Title = ""
            If result1 = "" Then
                Exit Sub    '----------------------------------------------------------------------->
            End If
            ' OKCancel is used so that only an explicit OK proceeds; closing the box returns
            ' Cancel.
            If MessageBox.Show("This will permanently delete the data file. Continue?", "Delete Data File", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                ' DeletePermanently bypasses the recycle bin, and UICancelOption.DoNothing means a
                ' cancelled system dialog does not raise an exception here.
                My.Computer.FileSystem.DeleteFile(result1, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                ' The .rda companion with the same base name is removed only after the .rad delete
                ' call, and only if it exists.
                result2 = System.IO.Path.ChangeExtension(result1, "rda")
                If My.Computer.FileSystem.FileExists(result2) Then
                    My.Computer.FileSystem.DeleteFile(result2, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                End If
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one trial as XML to a user-chosen file. Returns True only when serialization
    ''' completes, and False on a cancelled dialog or any exception (the exception is logged).
    ''' </summary>
    Friend Function SaveTestTrialData(ByRef trial As TrialDatum) As Boolean        'Saves the Raw Data File

        SaveTestTrialData = False
        Try
            SaveFileDialog1.Title = "Save Debug Trial Data"
            SaveFileDialog1.InitialDirectory = userDataPath
            SaveFileDialog1.DereferenceLinks = False
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.Filter = "Trial Data Files (*.xml)|*.xml|All Files (*.*)|*.*"
            Dim res As Windows.Forms.DialogResult = SaveFileDialog1.ShowDialog()
            ' A cancelled dialog returns the False set above without touching any file.
            If res <> DialogResult.OK Then
                Exit Function
            End If

            Dim SavefileName As String = SaveFileDialog1.FileName
            Dim serialDatum As New SerializableTrialDatum
            Dim xns As System.Xml.Serialization.XmlSerializerNamespaces
            Dim myWriter As TextWriter

            ' A fresh TrialDatum bound to this form is created only to call MakeSerializable,
            ' which turns the passed trial into the SerializableTrialDatum shape the serializer
            ' expects.
            serialDatum = (New TrialDatum(Me)).MakeSerializable(trial)

            xns = New System.Xml.Serialization.XmlSerializerNamespaces
            ' Registering an empty prefix with an empty namespace stops XmlSerializer from writing
            ' the default xsi and xsd namespace declarations on the root element.
            xns.Add("", "")
            Dim Formatter As New System.Xml.Serialization.XmlSerializer(GetType(SerializableTrialDatum))
            ' The file is written with the Windows-1252 code page rather than the StreamWriter
            ' default, and False means any existing file at that path is overwritten.
            myWriter = New StreamWriter(SavefileName, False, System.Text.Encoding.GetEncoding(1252))
            Formatter.Serialize(myWriter, serialDatum, xns)
            myWriter.Close()

            SaveTestTrialData = True

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Function

    ''' <summary>
    ''' Builds the raw-data text for one trial and writes it to the given path. On an empty result
    ''' it logs and returns before any file is opened, so an existing file at that path is left
    ''' unchanged.
    ''' </summary>
    Private Sub SaveRawDataFile(ByVal trialindex As Integer, ByVal fullfilepath As String)
        Dim outputstr As String
        '   Save the Raw Data used to construct the grah
        Dim sw As StreamWriter = Nothing
        Try

            outputstr = SaveRawData(trialindex)      'Saves only the Raw Data

            ' SaveRawData returns an empty string both on failure and when it builds nothing, so
            ' either case ends up here.
            If outputstr = "" Then
                log.LogEvent("Generate Raw Data File returned empty", LogType.Info)
                Exit Sub
            End If
            ' The Append argument is False, so the file is truncated and rewritten. WriteLine adds
            ' the final CRLF that the builder leaves off.
            sw = New StreamWriter(fullfilepath, False)
            sw.WriteLine(outputstr)
        Catch ex1 As DirectoryNotFoundException
            ' A missing directory and every other exception both end in a message box naming the
            ' file without its extension, plus the exception text. Nothing is rethrown.
            MsgBox("Couldn't save raw data file " & System.IO.Path.GetFileNameWithoutExtension(fullfilepath) & " " & ex1.Message)
        Catch ex As Exception
            MsgBox("Couldn't save raw data file " & System.IO.Path.GetFileNameWithoutExtension(fullfilepath) & " " & ex.Message)
        Finally
            ' The writer is closed in Finally so that the file handle is released even when
            ' writing fails.
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same write path as SaveRawDataFile, but it takes its text from SaveProcData, so the file
    ''' gets the full processed table instead of the raw samples.
    ''' </summary>
    Private Sub SaveProcDataFile(ByVal trialindex As Integer, ByVal fullfilepath As String)
        Dim outputstr As String
        '   Save the Processed Data used to construct the grah
        Dim sw As StreamWriter = Nothing
        Try

            outputstr = SaveProcData(trialindex)      'Saves the Processed Data

            If outputstr = "" Then
                log.LogEvent("Generate Proc Data File returned empty", LogType.Info)
                Exit Sub
            End If

            sw = New StreamWriter(fullfilepath, False)
            sw.WriteLine(outputstr)
        Catch ex1 As DirectoryNotFoundException
            MsgBox("Couldn't save raw data file " & System.IO.Path.GetFileNameWithoutExtension(fullfilepath) & " " & ex1.Message)
        Catch ex As Exception
            MsgBox("Couldn't save raw data file " & System.IO.Path.GetFileNameWithoutExtension(fullfilepath) & " " & ex.Message)
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the raw-data text for one trial: a header line, then the radar units index, the data
    ''' type index and a count, each right-aligned in 12 columns with two decimals, followed by one
    ''' line per raw sample. Returns an empty string if anything throws.
    ''' </summary>
    Private Function SaveRawData(Optional ByVal trialindex As Integer = 9999) As String        'Saves the Raw Data
        SaveRawData = ""                        ' Output text
        Dim FullEntry As New StringBuilder  ' Buffer for output lines, so we can use Append.
        Dim EntryStr As String                          ' One line of output
        Dim i As Integer

        Try
            Dim activeTrial As Integer
            ' 9999 is the Optional default and works as a sentinel: a call with no argument
            ' formats the currently active trial, and any other value selects that TrialData entry
            ' directly.
            If trialindex = 9999 Then
                activeTrial = activeTrialIndex
            Else
                activeTrial = trialindex
            End If

            ' The header names the gun type by comparing the trial's sample rate with
            ' Config.ATSIIGunRate. Any other rate is labelled as the plain ATS gun.
            If (TrialData(activeTrial).samplerate = Config.ATSIIGunRate) Then
                EntryStr = dataFileHeaderString & " using ATS II radar gun"
            Else
                EntryStr = dataFileHeaderString & " using ATS radar gun"
            End If
            ' Format uses the current culture, so decimals may be written with a comma. For
            ' example, 3.14159 becomes "3,14" under de-DE. Appending the culture name records
            ' which separator the numbers use.
            If storeCultureInfo Then
                Dim locale As CultureInfo = New CultureInfo(System.Globalization.CultureInfo.CurrentCulture.Name)
                EntryStr = EntryStr & ",  format: " & locale.Name
            End If
            EntryStr = EntryStr & ControlChars.CrLf
            ' Each number is formatted with two decimals and padded to 12 characters. For example,
            ' an index of 1 becomes "        1.00".
            EntryStr = EntryStr & Format(TrialData(activeTrial).radarUnitsIndex, "F2").PadLeft(12) & ControlChars.CrLf
            EntryStr = EntryStr & Format(TrialData(activeTrial).dataTypeIndex, "F2").PadLeft(12) & ControlChars.CrLf
            ' The count line is the raw array length minus 3. For example, 100 stored samples
            ' write "97.00", while the loop below still writes all 100 values.
            EntryStr = EntryStr & Format(TrialData(activeTrial).rawData.Length - 3, "F2").PadLeft(12)
            FullEntry.Append(EntryStr)
            ' reports every raw sample
            For i = 0 To TrialData(activeTrial).rawData.Length - 1
                ' Every line is prefixed with CRLF rather than ended with one, so the text has no
                ' trailing newline.
                EntryStr = ControlChars.CrLf & Format(TrialData(activeTrial).rawData(i), "F2").PadLeft(12)
                FullEntry.Append(EntryStr)
            Next i
            SaveRawData = FullEntry.ToString()
        Catch ex As Exception
            ' On an exception the function exits with the empty string assigned at the top. Any
            ' text built so far is discarded.
            log.LogEvent("Error in SaveRawData", LogType.Info)
            log.LogException(ex)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Same layout as SaveProcData, but it formats the TrialDatum passed in rather than an entry of
    ''' TrialData, and it adds no culture tag. Returns an empty string on any exception.
    ''' </summary>
    Friend Function SavePostProcData(ByRef trial As TrialDatum) As String        'Saves the Raw and Processed Data
        SavePostProcData = ""                   ' Output text
        Dim FullEntry As New StringBuilder  ' Buffer for output lines, so we can use Append.
        Dim HeaderString As String
        Dim i As Integer

        Try
            ' Sample rate decides the header wording. Only the ATS II branch labels the output as
            ' a temp data file.
            If (trial.samplerate = Config.ATSIIGunRate) Then
                HeaderString = dataFileHeaderString & "  - using ATS II - TEMP DATA FILE" & ControlChars.CrLf
            Else
                HeaderString = dataFileHeaderString & "  - using ATS" & ControlChars.CrLf
            End If

            ' Print data file header
            HeaderString = HeaderString & ControlChars.CrLf
            HeaderString = HeaderString & ("TRIAL NAME").PadRight(12) & ": " & trial.fileName & ControlChars.CrLf

            Dim HeaderDateString As String
            Try
                ' The date uses the "G" pattern with the invariant culture, so it reads the same
                ' whatever the machine's locale is.
                HeaderDateString = trial.trialDate.ToString("G", DateTimeFormatInfo.InvariantInfo)
            Catch ex As Exception
                ' If formatting the trial date throws, the default DateTime value is written
                ' instead, so the header keeps its line.
                Dim x As New DateTime
                log.LogException(ex)
                HeaderDateString = x.ToString("G", DateTimeFormatInfo.InvariantInfo)
            End Try
            ' SysConfigModule.dateNoteString is appended after a space on the same line as the
            ' date.
            HeaderDateString = HeaderDateString & " " & SysConfigModule.dateNoteString
            HeaderString = HeaderString & HeaderDateString & ControlChars.CrLf

            ' use string builder for speed
            FullEntry.Append(HeaderString)

            ' Let's get some info.
            HeaderString = ""
            Dim numOfLines As Integer = 1
            ' A missing comment writes a single "0" line count and no comment text, so a reader of
            ' the file can tell how many lines to skip.
            If (trial.trialComment Is Nothing) Then
                HeaderString += "0" & ControlChars.CrLf
            Else
                ' Lines are counted as the number of CR characters plus one. For example, "a" &
                ' vbCrLf & "b" gives 2, and an empty but non-null comment gives 1 followed by a
                ' blank line.
                Dim textChars() As Char = trial.trialComment.ToCharArray()
                For i = 0 To textChars.Length - 1
                    If textChars(i) = vbCr Then
                        numOfLines += 1
                    End If
                Next i
                HeaderString = HeaderString & numOfLines & ControlChars.CrLf
                HeaderString = HeaderString & trial.trialComment & ControlChars.CrLf
            End If
            ' use string builder for speed
            FullEntry.Append(HeaderString)

            HeaderString = ControlChars.CrLf
            HeaderString = HeaderString & ("SAMPLE RATE").PadRight(12) & ": " & Format(trial.samplerate, "F3").PadLeft(7) & ControlChars.CrLf
            ' The sample count shown is procData.Length - 1, while the table below is driven by
            ' procTimeLine's length.
            HeaderString = HeaderString & ("SAMPLES").PadRight(12) & ": " & Format(trial.procData.Length - 1, "F0").PadLeft(7) & ControlChars.CrLf
            HeaderString = HeaderString & ControlChars.CrLf
            ' DataTypeNames and the unit-name arrays are indexed directly by the trial's stored
            ' indexes. An index outside their range throws and makes the whole function return "".
            HeaderString = HeaderString & ("DATA TYPE").PadRight(12) & ": " & Format(trial.dataTypeIndex, "F0").PadLeft(6) & " : " & DataTypeNames(trial.dataTypeIndex) & ControlChars.CrLf
            HeaderString = HeaderString & ("UNITS").PadRight(12) & ": " & Format(trial.displayUnitsIndex, "F0").PadLeft(6) & " : " & DisplayUnitsNames(trial.displayUnitsIndex) & ControlChars.CrLf
            ' Speed, acceleration and distance unit names are all looked up with
            ' displayUnitsIndex, not with separate indexes.
            HeaderString = HeaderString & ("Speed Units").PadRight(12) & ": " & SpeedUnitsNames(trial.displayUnitsIndex) & ControlChars.CrLf
            HeaderString = HeaderString & ("Accel Units").PadRight(12) & ": " & AccelUnitsNames(trial.displayUnitsIndex) & ControlChars.CrLf
            HeaderString = HeaderString & ("Dist  Units").PadRight(12) & ": " & DistanceUnitsNames(trial.displayUnitsIndex) & ControlChars.CrLf
            HeaderString = HeaderString & ControlChars.CrLf & ControlChars.CrLf
            HeaderString = HeaderString & "  Sample   Time   Speed   Accel     Dist" & ControlChars.CrLf

            ' use string builder for speed
            FullEntry.Append(HeaderString)
            HeaderString = ControlChars.CrLf

            ' reports every processed sample
            For i = 0 To trial.procTimeLine.Length - 1
                ' i is checked before any output, so at most 1,000,000 rows (i = 0 to 999999) are
                ' written.
                If i > 999999 Then Exit For
                ' When sampleNum is shorter than the timeline, the row's own index i is written in
                ' place of a stored sample number.
                If i < trial.sampleNum.Length Then
                    HeaderString = HeaderString & Format(trial.sampleNum(i), "F0").PadLeft(7)
                Else
                    HeaderString = HeaderString & Format(i, "F0").PadLeft(7)
                End If
                ' Values are clamped so they fit their column. For example, a time of 12000.5 is
                ' written as "9999.99" in 8 characters.
                If trial.procTimeLine(i) > 9999.99 Then
                    HeaderString = HeaderString & Format(9999.99, "F2").PadLeft(8)
                Else
                    HeaderString = HeaderString & Format(trial.procTimeLine(i), "F2").PadLeft(8)
                End If
                ' A speed equal to the graphNullData marker is written as 0.00 rather than as the
                ' marker value.
                If (trial.procData(i) = graphNullData) Then
                    HeaderString = HeaderString & Format(0, "F2").PadLeft(8)
                ElseIf trial.procData(i) > 9999.99 Then
                    HeaderString = HeaderString & Format(9999.99, "F2").PadLeft(8)
                Else
                    HeaderString = HeaderString & Format(trial.procData(i), "F2").PadLeft(8)
                End If
                If i < trial.procAccel.Length Then
                    ' Acceleration is the only column clamped at both ends, to the range -999.99
                    ' through 999.99. Speed, time and distance are capped only from above.
                    If trial.procAccel(i) > 999.99 Then
                        HeaderString = HeaderString & Format(999.99, "F2").PadLeft(8)
                    ElseIf trial.procAccel(i) < -999.99 Then
                        HeaderString = HeaderString & Format(-999.99, "F2").PadLeft(8)
                    Else
                        HeaderString = HeaderString & Format(trial.procAccel(i), "F2").PadLeft(8)
                    End If
                Else
                    HeaderString = HeaderString & Format(0, "F2").PadLeft(8)
                End If

                If i < trial.procDist.Length Then
                    ' Distance gets a 9-character column and a cap of 99999.99.
                    If trial.procDist(i) > 99999.99 Then
                        HeaderString = HeaderString & Format(99999.99, "F2").PadLeft(9)
                    Else
                        HeaderString = HeaderString & Format(trial.procDist(i), "F2").PadLeft(9)
                    End If
                Else
                    HeaderString = HeaderString & Format(0, "F2").PadLeft(9)
                End If
                FullEntry.Append(HeaderString)
                ' Each row is started by the CRLF left over from the previous iteration, so the
                ' text after the header rows never has a blank line between data rows.
                HeaderString = ControlChars.CrLf
            Next i
            ' The closing marker follows the last row's CRLF, so "END OF FILE" is always the final
            ' line.
            HeaderString = HeaderString & "END OF FILE"

            FullEntry.Append(HeaderString)
            SavePostProcData = FullEntry.ToString()

        Catch ex As Exception
            ' Any exception, including an index error from the arrays above, returns the empty
            ' string assigned at the start.
            log.LogEvent("Error in SavePostProcData", LogType.Info)
            log.LogException(ex)
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Builds the processed table for a stored trial, with the same 9999 sentinel as SaveRawData.
    ''' Its output matches SavePostProcData except for the header wording, the optional culture tag
    ''' and the blank line after the header line.
    ''' </summary>
    Private Function SaveProcData(Optional ByVal trialindex As Integer = 9999) As String        'Saves the Raw and Processed Data
        SaveProcData = ""                       ' Output text
        Dim FullEntry As New StringBuilder  ' Buffer for output lines, so we can use Append.
        Dim HeaderString As String
        Dim i As Integer

        Try
            Dim activeTrial As Integer
            ' Omitting trialindex formats activeTrialIndex; any other value must be a valid
            ' TrialData index, otherwise the exception makes the result "".
            If trialindex = 9999 Then
                activeTrial = activeTrialIndex
            Else
                activeTrial = trialindex
            End If
            If (TrialData(activeTrial).samplerate = Config.ATSIIGunRate) Then
                HeaderString = dataFileHeaderString & " using ATS II"
            Else
                HeaderString = dataFileHeaderString & " using ATS"
            End If

            ' The culture name is recorded because Format writes every number below using the
            ' current culture's decimal separator.
            If storeCultureInfo Then
                Dim locale As CultureInfo = New CultureInfo(System.Globalization.CultureInfo.CurrentCulture.Name)
                HeaderString = HeaderString & ", format: " & locale.Name
            End If
            HeaderString = HeaderString & ControlChars.CrLf
            ' The second CRLF leaves an empty line between the header line and TRIAL NAME.
            HeaderString = HeaderString & ControlChars.CrLf

            HeaderString = HeaderString & ("TRIAL NAME").PadRight(12) & ": " & TrialData(activeTrial).fileName & ControlChars.CrLf

            Dim HeaderDateString As String
            Try
                HeaderDateString = TrialData(activeTrial).trialDate.ToString("G", DateTimeFormatInfo.InvariantInfo)
            Catch ex As Exception
                Dim x As New DateTime
                log.LogException(ex)
                HeaderDateString = x.ToString("G", DateTimeFormatInfo.InvariantInfo)
            End Try
            HeaderDateString = HeaderDateString & " " & SysConfigModule.dateNoteString
            HeaderString = HeaderString & HeaderDateString & ControlChars.CrLf
            ' use string builder for speed
            FullEntry.Append(HeaderString)

            ' Let's get some info.
            HeaderString = ""
            Dim numOfLines As Integer = 1
            ' Same comment block as SavePostProcData: "0" when there is no comment, otherwise the
            ' CR count plus one, followed by the text.
            If (TrialData(activeTrial).trialComment Is Nothing) Then
                HeaderString += "0" & ControlChars.CrLf
            Else
                Dim textChars() As Char = TrialData(activeTrial).trialComment.ToCharArray()
                For i = 0 To textChars.Length - 1
                    If textChars(i) = vbCr Then
                        numOfLines += 1
                    End If
                Next i
                HeaderString = HeaderString & numOfLines & ControlChars.CrLf
                HeaderString = HeaderString & TrialData(activeTrial).trialComment & ControlChars.CrLf
            End If
            ' use string builder for speed
            FullEntry.Append(HeaderString)

            HeaderString = ControlChars.CrLf
            HeaderString = HeaderString & ("SAMPLE RATE").PadRight(12) & ": " & Format(TrialData(activeTrial).samplerate, "F3").PadLeft(7) & ControlChars.CrLf
            ' The SAMPLES line reports procData.Length - 1, whereas the row loop runs over
            ' procTimeLine.
            HeaderString = HeaderString & ("SAMPLES").PadRight(12) & ": " & Format(TrialData(activeTrial).procData.Length - 1, "F0").PadLeft(7) & ControlChars.CrLf
            HeaderString = HeaderString & ControlChars.CrLf
            HeaderString = HeaderString & ("DATA TYPE").PadRight(12) & ": " & Format(TrialData(activeTrial).dataTypeIndex, "F0").PadLeft(6) & " : " & DataTypeNames(TrialData(activeTrial).dataTypeIndex) & ControlChars.CrLf
            HeaderString = HeaderString & ("UNITS").PadRight(12) & ": " & Format(TrialData(activeTrial).displayUnitsIndex, "F0").PadLeft(6) & " : " & DisplayUnitsNames(TrialData(activeTrial).displayUnitsIndex) & ControlChars.CrLf
            HeaderString = HeaderString & ("Speed Units").PadRight(12) & ": " & SpeedUnitsNames(TrialData(activeTrial).displayUnitsIndex) & ControlChars.CrLf
            HeaderString = HeaderString & ("Accel Units").PadRight(12) & ": " & AccelUnitsNames(TrialData(activeTrial).displayUnitsIndex) & ControlChars.CrLf
            HeaderString = HeaderString & ("Dist  Units").PadRight(12) & ": " & DistanceUnitsNames(TrialData(activeTrial).displayUnitsIndex) & ControlChars.CrLf
            HeaderString = HeaderString & ControlChars.CrLf & ControlChars.CrLf
            HeaderString = HeaderString & "  Sample   Time   Speed   Accel     Dist" & ControlChars.CrLf

            ' use string builder for speed
            FullEntry.Append(HeaderString)
            HeaderString = ControlChars.CrLf
            ' reports every processed sample
            For i = 0 To TrialData(activeTrial).procTimeLine.Length - 1
                If i > 999999 Then Exit For
                If i < TrialData(activeTrial).sampleNum.Length Then
                    HeaderString = HeaderString & Format(TrialData(activeTrial).sampleNum(i), "F0").PadLeft(7)
                Else
                    HeaderString = HeaderString & Format(i, "F0").PadLeft(7)
                End If
                If TrialData(activeTrial).procTimeLine(i) > 9999.99 Then
                    HeaderString = HeaderString & Format(9999.99, "F2").PadLeft(8)
                Else
                    HeaderString = HeaderString & Format(TrialData(activeTrial).procTimeLine(i), "F2").PadLeft(8)
                End If
                If (TrialData(activeTrial).procData(i) = graphNullData) Then
                    HeaderString = HeaderString & Format(0, "F2").PadLeft(8)
                ElseIf TrialData(activeTrial).procData(i) > 9999.99 Then
                    HeaderString = HeaderString & Format(9999.99, "F2").PadLeft(8)
                Else
                    HeaderString = HeaderString & Format(TrialData(activeTrial).procData(i), "F2").PadLeft(8)
                End If
                If i < TrialData(activeTrial).procAccel.Length Then
                    If TrialData(activeTrial).procAccel(i) > 999.99 Then
                        HeaderString = HeaderString & Format(999.99, "F2").PadLeft(8)
                    ElseIf TrialData(activeTrial).procAccel(i) < -999.99 Then
                        HeaderString = HeaderString & Format(-999.99, "F2").PadLeft(8)
                    Else
                        HeaderString = HeaderString & Format(TrialData(activeTrial).procAccel(i), "F2").PadLeft(8)
                    End If
                Else
                    HeaderString = HeaderString & Format(0, "F2").PadLeft(8)
                End If
                If i < TrialData(activeTrial).procDist.Length Then
                    If TrialData(activeTrial).procDist(i) > 99999.99 Then
                        HeaderString = HeaderString & Format(99999.99, "F2").PadLeft(9)
                    Else
                        HeaderString = HeaderString & Format(TrialData(activeTrial).procDist(i), "F2").PadLeft(9)
                    End If
                Else
                    HeaderString = HeaderString & Format(0, "F2").PadLeft(9)
                End If
                ' use string builder for speed
                FullEntry.Append(HeaderString)
                HeaderString = ControlChars.CrLf
            Next i
            HeaderString = HeaderString & "END OF FILE"

            FullEntry.Append(HeaderString)
            SaveProcData = FullEntry.ToString()


        Catch ex As Exception
            log.LogEvent("Error in SaveProcData", LogType.Info)
            log.LogException(ex)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Turns a selection request into a full per-trial selection array and applies only the
    ''' differences. A single non-sentinel index with no modifier keys also activates that trial.
    ''' The cursor shows busy for the whole call and is restored after any exception.
    ''' </summary>
    Friend Sub SelectTrial(ByVal seltrialarray() As Integer)
        ' deceide what to do based on mod keys and selected trial index(es)

        Me.Cursor = Cursors.WaitCursor
        ' GetModKeyState's result is compared below only against the values 0, 1, 3 and 5; any
        ' other value keeps the current selection unchanged.
        Dim modkeys As Integer = GetModKeyState()
        Try
            Dim trialchanged As Boolean
            ' Exit Try skips all selection work but still reaches the cursor reset after End Try.
            If seltrialarray Is Nothing Then
                log.LogEvent("Error in Main.DeleteSelectedFromMemory - Selection Array is empty.", LogType.SysErr)
                Exit Try
            End If
            ' Activation happens before the selection is rebuilt, and only for a plain single
            ' click on a real trial index, never for the select-all or select-none sentinels.
            If (seltrialarray.Length = 1) And Not (seltrialarray(0) = SysConfigModule.SelectAllTrials) _
                    And Not (seltrialarray(0) = SysConfigModule.SelectNoTrials) And (modkeys = 0) Then
                ActivateTrial(seltrialarray(0))
            End If

            ' lets just build a nice selected array
            Dim newsel As Boolean
            ' The new array starts all False, with one entry per trial. Branches that assign
            ' seltempsel replace it with the current selection instead.
            Dim newselarray(TrialData.Length - 1) As Boolean
            Dim seltempsel() As Boolean = Trials.GetSelectionArray
            Dim newsingleloc As Integer = seltrialarray(0)
            ' With several indexes, exactly those trials end up selected and every other trial is
            ' cleared. The modifier keys are ignored.
            If seltrialarray.Length > 1 Then
                For loc As Integer = 0 To seltrialarray.Length - 1
                    newselarray(seltrialarray(loc)) = True
                Next
            Else
                If newsingleloc = SysConfigModule.SelectAllTrials Then
                    For loc As Integer = 0 To newselarray.Length - 1
                        newselarray(loc) = True
                    Next
                ElseIf newsingleloc = SysConfigModule.SelectNoTrials Then
                    For loc As Integer = 0 To newselarray.Length - 1
                        newselarray(loc) = False
                    Next
                Else
                    Select Case modkeys
                        ' A plain click selects only that trial and records it as the anchor for
                        ' later range selections. The other branches read SelectLastLoc but never
                        ' update it.
                        Case 0
                            ' just select a single file
                            newselarray(seltrialarray(0)) = True
                            SysConfigModule.SelectLastLoc = seltrialarray(0)
                        ' Starts from the current selection and flips only the clicked trial, so
                        ' all other selections are kept.
                        Case 1
                            ' just toggle the one file
                            newselarray = seltempsel
                            If IsThisTrialSelected(newsingleloc) Then
                                newselarray(newsingleloc) = False
                            Else
                                newselarray(newsingleloc) = True
                            End If
                        Case 3
                            ' shift - select a block
                            For loc As Integer = 0 To newselarray.Length - 1
                                ' Selects the inclusive range between the anchor and the clicked
                                ' trial in either direction and clears the rest. For example,
                                ' anchor 2 and click 5 select 2 through 5, and anchor 5 and click
                                ' 2 give the same result.
                                If ((loc < newsingleloc) And (loc < SysConfigModule.SelectLastLoc)) Or ((loc > newsingleloc) And (loc > SysConfigModule.SelectLastLoc)) Then
                                    newselarray(loc) = False
                                Else
                                    newselarray(loc) = True
                                End If
                            Next loc
                        Case 5
                            ' ctrl shift    - select a block but leave all previously selected trials
                            newselarray = seltempsel
                            ' Starts from the current selection and sets the range true, but
                            ' clears only the trials beyond the clicked end. For example, anchor 6
                            ' and click 3 clear 0 to 2, set 3 to 6 and leave 7 onwards as they
                            ' were.
                            If newsingleloc < SysConfigModule.SelectLastLoc Then
                                For loc As Integer = 0 To newsingleloc - 1
                                    newselarray(loc) = False
                                Next
                                For loc As Integer = newsingleloc To SysConfigModule.SelectLastLoc
                                    newselarray(loc) = True
                                Next
                            Else
                                ' Here the clicked index is at or past the anchor. For example,
                                ' anchor 2 and click 5 set 2 to 5, clear 6 onwards and keep 0 and
                                ' 1 as they were.
                                For loc As Integer = SysConfigModule.SelectLastLoc To newsingleloc
                                    newselarray(loc) = True
                                Next
                                For loc As Integer = newsingleloc + 1 To newselarray.Length - 1
                                    newselarray(loc) = False
                                Next
                            End If
                        ' Any other modifier combination keeps the existing selection, so the
                        ' comparison loop below finds no change.
                        Case Else
                            newselarray = seltempsel
                    End Select
                End If
            End If
            trialchanged = False
            ' Only trials whose selected state differs from the new array are pushed to the
            ' Trials, Stats and Graph views, which keeps the three views in step with each other.
            For trial As Integer = 0 To newselarray.Length - 1
                newsel = newselarray(trial)
                If IsThisTrialSelected(trial) <> newsel Then
                    trialchanged = True
                    Trials.SelectTrial(trial, newsel)
                    Stats.SelectTrial(trial, newsel)
                    Graph.SelectTrial(trial, newsel)
                End If
            Next trial
            ' The grids and the graph are refreshed once after the loop, and only if at least one
            ' trial changed.
            If trialchanged Then
                Trials.UpdateDataGridSelection()
                Stats.UpdateDataGridSelection()
                ' Pepare to show specified trial.
                Graph.Graph.Refresh()
            End If
        Catch ex1 As Exception
            log.LogException(ex1)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Shows or hides one trial on the graph, then recomputes the statistics so they reflect the
    ''' new set of visible trials.
    ''' </summary>
    Friend Sub ShowTrial(ByVal trialindex As Integer, ByVal value As Boolean)
        Try
            Graph.ShowTrial(trialindex, value)
            Stats.UpdateStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Redraws the graph from the current selection with ShowTrials(False), then recomputes the
    ''' statistics. Any exception here is discarded without logging.
    ''' </summary>
    Friend Sub ShowTrials()
        Try
            ' Pepare to show specified trial.
            ' Concidently we will show all that are selected.  Whenever the ann, table or graph say they are active we need to show them.
            Graph.ShowTrials(False)
            Stats.UpdateStats()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Makes one trial the active trial, which SaveRawData and SaveProcData use when no index is
    ''' given. It then syncs the three combo boxes, the Trials and Stats views and the status strip
    ''' to that trial.
    ''' </summary>
    Friend Sub ActivateTrial(ByVal trialindex As Integer)
        Try
            ' set the active trial - which zooms, compresses, deletes and smooths
            activeTrialIndex = trialindex
            ' The flag is True only while this SelectedIndex assignment runs. WinForms raises
            ' SelectedIndexChanged synchronously, so a handler that checks the flag sees True only
            ' for this programmatic change.
            TrialSelectComboBoxRemoteSelect = True
            ' Each combo box is assigned only when its index differs, so an unchanged box gets no
            ' new assignment. The index must be valid for each box, or the exception stops the
            ' remaining updates and is logged.
            If TrialsSelectComboBox.SelectedIndex <> trialindex Then TrialsSelectComboBox.SelectedIndex = trialindex
            TrialSelectComboBoxRemoteSelect = False
            If EditGraphComboBox.SelectedIndex <> trialindex Then EditGraphComboBox.SelectedIndex = trialindex
            If EditTableComboBox.SelectedIndex <> trialindex Then EditTableComboBox.SelectedIndex = trialindex
            ' The combo boxes are updated before the views, so the views are activated after the
            ' form-level index has changed.
            Trials.ActivateTrial(trialindex)
            Stats.ActivateTrial(trialindex)
            ' The status strip is filled from the TrialData entry itself, so trialindex must also
            ' be a valid TrialData index.
            PopulateStatusStrip(TrialData(trialindex))
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the selected trials from the graph only. The work itself is delegated to
    ''' Trials.DeleteSelectedFromGraph with the same array.
    ''' </summary>
    Friend Sub DeleteSelectedFromGraph(ByVal seltrialarray() As Integer)
        Try
            ' An empty array or the select-none sentinel exits silently, before the user is shown
            ' any message.
            If seltrialarray.Length = 0 Then Exit Sub
            ' Just delete all references to the trial out of the graph
            If seltrialarray(0) = SysConfigModule.SelectNoTrials Then Exit Sub
            ' The check asks the Trials view whether anything is selected, not the passed array,
            ' so a non-empty array can still produce this message.
            If Trials.AnyTrialsSelected() = False Then
                MessageBox.Show("No Trials are Selected")
                Exit Sub
            End If
            ' removes a trial from the ATS system and marks it invisible
            '      the trial is removed from the graph
            Trials.DeleteSelectedFromGraph(seltrialarray)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub


#End Region

End Class
