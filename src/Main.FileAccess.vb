' Loads trial files into memory and saves them back out. Two loaders read the space-delimited
' processed-data format: one fills the shared TrialData array by index, and the other fills a
' TrialDatum passed in by the caller. A third loader reads the companion raw-data format. Each
' loader walks its file line by line with a stage counter that moves forward only when the
' expected line appears, so the line order is fixed by the Select cases. The raw loader builds its
' time axis from the trial's existing timePeriod, which in this file only the processed loaders
' set. The save routines choose a target path, write the processed file and, for trials that
' aren't averages, write a raw file with the .rda extension beside it.
Option Strict On
Imports System.IO
Imports System.Globalization
Imports Gigasoft.ProEssentials.Enums
Imports Mimebex.Utilities.FileIO
Imports System.Xml.XPath
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    '' Forms
    '' Data 
#Region "File Access"
    'load processed data file to single trial 
    Private Function LoadProcData(ByVal file As String, ByVal trialindex As Integer) As Boolean
        ' Fills TrialData(trialindex) from a processed-data file. It returns False after a format
        ' error, which also shows a message box, or after an exception, and True otherwise.
        ' Parsing is a state machine on fieldIndex, which moves forward one stage per expected
        ' line. Reaching the end of the file in any stage ends the loop normally and returns True.
        Dim valueFields() As String
        Dim completed As Boolean = False
        Dim fieldIndex As Integer = 0
        Dim ic As Integer
        Dim iv As Integer
        Dim ir As Integer
        Dim iend As Integer
        Dim acceltime As Single
        Dim commentcount As Integer
        Dim datetemp As DateTime
        Dim startRead As Integer
        Dim dataTypeIndexLoc As Integer
        Try
            ' Numbers are parsed with this culture. It starts as a copy of the machine's current
            ' culture and is replaced by the header's culture only when loadCultureInfo is set.
            Dim currentculture As New CultureInfo(CultureInfo.CurrentCulture.Name)

            completed = False
            fieldIndex = 0

            ' The Using block closes the file on every exit path, including the Exit Function
            ' calls that report format errors.
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(file) '' open file for reading
                '' read space delimited fields
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                ' A single space is the only delimiter, so a run of spaces between columns
                ' produces empty fields. Every column lookup below therefore skips empty entries,
                ' searching up to 13 positions, instead of using a fixed index.
                MyReader.SetDelimiters(" ")

                '' read data to end
                While MyReader.EndOfData = False
                    valueFields = MyReader.ReadFields() '' read line of data into string array

                    '' handle comments - count of comment lines determined by arry size of 1. 
                    If fieldIndex = 2 AndAlso valueFields.Length = 1 Then
                        fieldIndex = 3
                    End If

                    Select Case fieldIndex
                        Case 0 'version number and culture data'
                            ' The first field must be the signature token, and the third is stored
                            ' as the software version. When loadCultureInfo is set, the last field
                            ' names the culture for all later numeric conversions; an unknown name
                            ' is silently ignored and the machine culture stays in effect.
                            If valueFields(0) = "RALSATO" Then
                                TrialData(trialindex).swVersion = valueFields(2)
                                If loadCultureInfo Then
                                    Try
                                        currentculture = New CultureInfo(valueFields(valueFields.Length - 1)) '' read culture info from file to process data 
                                    Catch ex As Exception
                                    End Try
                                End If
                                fieldIndex = 1
                            Else '' generate error message - file is not appropriate for this program
                                MessageBox.Show("File Format Error - SW Version", "Load Data File Error")
                                completed = False
                                Exit Function
                            End If
                        Case 1 '' trial name
                            If valueFields(0) = "TRIAL" Then
                                ' The trial name starts at the fifth field, and later fields are
                                ' rejoined with single spaces so a name containing spaces survives
                                ' the split. For example, "TRIAL a b c Run 2" gives "Run 2".
                                TrialData(trialindex).fileName = valueFields(4)
                                For ic = 5 To valueFields.Length - 1
                                    TrialData(trialindex).fileName &= " " & valueFields(ic)
                                Next
                                fieldIndex = 2
                            Else 'invalid data
                                MessageBox.Show("File Format Error - Trial Name", "Load Data File Error")
                                completed = False
                                Exit Function
                            End If
                        Case 2 'trial created date
                            Dim DateTempString As String
                            Dim dateValid As Boolean = False

                            ' When the third field equals dateNoteString, the first two fields are
                            ' a date and a time in invariant format, and anything after them is
                            ' ignored.
                            If valueFields.Length >= 3 AndAlso valueFields(2) = dateNoteString Then '' file written isn't local culture date format, so get created date string not including comment string
                                Try '' convert to datetime - note in s/w version 2.0 file save, culture info set to invariant
                                    DateTempString = valueFields(0) & " " & valueFields(1)
                                    datetemp = Convert.ToDateTime(DateTempString, DateTimeFormatInfo.InvariantInfo)
                                    dateValid = True
                                Catch exception As Exception
                                    log.LogException(exception)
                                    datetemp = Nothing
                                End Try
                            End If
                            ' The fallbacks try the whole rejoined line in the machine culture,
                            ' then in en-US, and each failure is logged. If every attempt fails,
                            ' datetemp is Nothing, which for DateTime is its default value of year
                            ' 1, and that value is stored as the trial date.
                            If dateValid = False Then '' file is created date format in local culture.
                                DateTempString = valueFields(0)
                                For iv = 1 To valueFields.Length - 1
                                    DateTempString &= " " & valueFields(iv)
                                Next
                                Try ' to convert the string using local culture info, Note: This should work in the simple US environment, or if local is US.  Works for Year/Month/Day (not y/d/m)
                                    datetemp = Convert.ToDateTime(DateTempString)
                                    dateValid = True
                                Catch exception As Exception
                                    log.LogException(exception)
                                    datetemp = Nothing
                                End Try
                                If dateValid = False Then '' If it fails, convert it assuming the string is in U.S. (MM/dd/yyyy) format
                                    Try
                                        Dim newculture As New CultureInfo("en-US") '' us date format has 12 to 24 h conversions in string I think.
                                        datetemp = Convert.ToDateTime(DateTempString, newculture)
                                        dateValid = True
                                    Catch exception As Exception
                                        log.LogException(exception)
                                        datetemp = Nothing
                                    End Try
                                End If
                            End If
                            TrialData(trialindex).trialDate = datetemp
                            fieldIndex = 3
                        Case 3 '' number of comment lines
                            If valueFields.Length = 1 Then
                                ' The count line must hold exactly one field. A count of zero
                                ' skips straight to the sample-rate stage; otherwise iend counts
                                ' down the comment lines still to read.
                                commentcount = Convert.ToInt32(valueFields(0), currentculture)
                                If commentcount = 0 Then '' if no data, move onto DATA line processing
                                    fieldIndex = 5
                                Else
                                    iend = commentcount
                                    fieldIndex = 4
                                End If
                            Else 'invalid data
                                MessageBox.Show("File Format Error - Comment Size", "Load Data File Error")
                                completed = False
                                Exit Function
                            End If
                        Case 4 'user comments
                            If iend > 0 Then
                                ' Each comment line is rebuilt from its fields with single spaces
                                ' and appended to whatever trialComment already holds. Lines are
                                ' joined with CRLF, with none after the last. For example, a count
                                ' of 2 with lines "a b" and "c" appends "a b", CRLF, "c".
                                TrialData(trialindex).trialComment &= valueFields(0)
                                For ic = 1 To valueFields.Length - 1
                                    TrialData(trialindex).trialComment &= " " & valueFields(ic)
                                Next
                            End If
                            iend -= 1
                            If iend <= 0 Then
                                fieldIndex = 5
                            Else
                                TrialData(trialindex).trialComment &= vbCrLf
                            End If
                        Case 5 '' sample rate line
                            If valueFields(0) = "SAMPLE" Then
                                ' The rate is the fifth field of the SAMPLE line, and timePeriod
                                ' is its reciprocal; a rate of 200 gives 0.005 per sample. A zero
                                ' rate has no reciprocal, so it is rejected as a format error.
                                acceltime = Convert.ToSingle(valueFields(4), currentculture)
                                If acceltime <> 0.0 Then
                                    acceltime = (1.0F / acceltime)
                                Else
                                    MessageBox.Show("File Error - Invalid SampleRate", "Load Data File Error")
                                    completed = False
                                    Exit Function
                                End If
                                TrialData(trialindex).samplerate = Convert.ToSingle(valueFields(4), currentculture)
                                TrialData(trialindex).timePeriod = acceltime
                                fieldIndex = 6
                            Else 'invalid data
                                MessageBox.Show("File Format Error - SampleRate", "Load Data File Error")
                                completed = False
                                Exit Function
                            End If
                        Case 6 ' sample count line
                            ' startRead is still 0 here, so the count lookup steps through up to
                            ' three non-empty fields from the start of the line. Whichever of them
                            ' is the last field on the line is taken as the highest sample index,
                            ' and the arrays are resized to one more; a final field of "499" gives
                            ' 500 slots. If none of the three is last, no resize happens.
                            For ic = 0 To 2
                                ' Indexing past the end of a short line throws. The outer handler
                                ' catches it, and the load returns False.
                                For iv = startRead To startRead + 12
                                    If valueFields(iv) <> "" Then
                                        Exit For
                                    End If
                                Next
                                startRead = iv + 1
                                If iv = valueFields.Length - 1 Then
                                    ResizeProcTrialData(CInt(CDbl(valueFields(iv)) + 1), trialindex)
                                End If
                            Next
                            fieldIndex = 7
                        Case 7 ' data mode line
                            If valueFields(0) = "DATA" Then
                                dataTypeIndexLoc = 0
                                ' The value follows the first ":" among the first 21 fields and is
                                ' the first non-empty field after it. A line shorter than 21
                                ' fields with no colon indexes past its end and ends the load
                                ' through the outer handler.
                                For ic = 0 To 20
                                    If valueFields(ic) = ":" Then
                                        dataTypeIndexLoc = ic + 1
                                        Exit For
                                    End If
                                Next
                                startRead = dataTypeIndexLoc
                                For iv = startRead To startRead + 12
                                    If valueFields(iv) <> "" Then
                                        Exit For
                                    End If
                                Next
                                TrialData(trialindex).dataTypeIndex = Convert.ToInt32(valueFields(iv), currentculture)
                                TrialData(trialindex).calcDataTypeIndex = Convert.ToInt32(valueFields(iv), currentculture) '' calculated is the same, should not be used
                            Else 'invalid data
                                MessageBox.Show("File Format Error - Data Type", "Load Data File Error")
                                completed = False
                                Exit Function
                            End If
                            fieldIndex = 8
                        Case 8 ' units mode line
                            ' Uses the same colon-then-first-non-empty lookup as the DATA line to
                            ' get the display units index.
                            If valueFields(0) = "UNITS" Then
                                dataTypeIndexLoc = 0
                                For ic = 0 To 20
                                    If valueFields(ic) = ":" Then
                                        dataTypeIndexLoc = ic + 1
                                        Exit For
                                    End If
                                Next
                                startRead = dataTypeIndexLoc
                                For iv = startRead To startRead + 12
                                    If valueFields(iv) <> "" Then
                                        Exit For
                                    End If
                                Next
                                TrialData(trialindex).displayUnitsIndex = Convert.ToInt32(valueFields(iv), currentculture)
                            Else 'invalid data
                                MessageBox.Show("File Format Error - Units", "Load Data File Error")
                                completed = False
                                Exit Function
                            End If
                            fieldIndex = 9
                        ' These four stages consume the next four lines without reading or
                        ' checking them. The data rows therefore line up only if exactly four such
                        ' lines sit between UNITS and the first row.
                        Case 9 ' degree
                            ' empty case
                            fieldIndex = 10
                        Case 10 'distance
                            ' empty case
                            fieldIndex = 11
                        Case 11 ' velocity
                            ' empty case for now
                            fieldIndex = 12
                        Case 12 ' norm top
                            ' empty case for now
                            fieldIndex = 13
                        Case 13 '' data lines
                            ' Each data row is read as five columns, each being the first
                            ' non-empty field after the previous one. Column 1 is located only to
                            ' move past it, because the time is recomputed as timePeriod times the
                            ' row index rather than parsed; row 3 at 0.005 gives 0.015. Columns 0,
                            ' 2, 3 and 4 go to sampleNum, procData, procAccel and procDist.
                            dataTypeIndexLoc = 0
                            For ic = 0 To 4
                                startRead = dataTypeIndexLoc
                                For iv = startRead To startRead + 12
                                    If valueFields(iv) <> "" Then
                                        Exit For
                                    End If
                                Next
                                dataTypeIndexLoc = iv + 1
                                Select Case ic
                                    Case 0
                                        TrialData(trialindex).sampleNum(ir) = Convert.ToInt32(valueFields(iv), currentculture)
                                    Case 1
                                        TrialData(trialindex).procTimeLine(ir) = TrialData(trialindex).timePeriod * ir
                                    Case 2
                                        TrialData(trialindex).procData(ir) = Convert.ToSingle(valueFields(iv), currentculture)
                                    Case 3
                                        TrialData(trialindex).procAccel(ir) = Convert.ToSingle(valueFields(iv), currentculture)
                                    Case 4
                                        TrialData(trialindex).procDist(ir) = Convert.ToSingle(valueFields(iv), currentculture)
                                End Select

                            Next
                            ' ir keeps its value across lines and counts stored rows. After
                            ' procLength rows, which this method never sets and so reflects the
                            ' trial after the resize, the next line must be the END marker.
                            ir += 1
                            If ir > TrialData(trialindex).procLength - 1 Then
                                fieldIndex = 14
                            End If
                        Case 14 ' file end line - error chec
                            ' Once in this stage, every remaining line is checked, so any further
                            ' line not starting with END is a format error. A file that stops
                            ' before END still finishes with True.
                            If valueFields(0) <> "END" Then 'invalid data
                                MessageBox.Show("File Format Error - End of File Not Expected", "Load Data File Error")
                                completed = False
                                Exit Function
                            End If
                    End Select
                End While
            End Using
            completed = True
        Catch exception As Exception
            ' Any exception, including a failed number conversion or an index past the end of a
            ' line, is logged and reported once, and completed stays False.
            log.LogException(exception)
            MessageBox.Show("Error Loading Data File ", "Load Data File Error")
        End Try
        Return completed
    End Function
    Private Function LoadRawData(ByVal file As String, ByVal trialindex As Integer) As Boolean
        ' Reads a raw-data file into TrialData(trialindex) with the same staged approach but a
        ' shorter layout: header, radar units, data type, sample count, then one value per line.
        ' ic stays 0, so each value line is read from its first non-empty field and leading spaces
        ' are tolerated. Returns False after a format error or exception.
        Dim valueFields() As String
        Dim completed As Boolean = False
        Dim fieldIndex As Integer = 0
        Dim holderchar As Integer
        Dim ir As Integer
        Dim iv As Integer
        Try
            ' Culture handling matches LoadProcData: the machine culture by default, replaced by
            ' the header's last field only when loadCultureInfo is set and the name is valid.
            Dim currentculture As New CultureInfo(CultureInfo.CurrentCulture.Name)
            completed = False
            Dim ic As Integer = 0
            ir = 0
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(file) '' open file for reading
                '' read space delimited fields
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(" ")
                '' read data to end
                While MyReader.EndOfData = False
                    valueFields = MyReader.ReadFields() '' read line of data into string array
                    Select Case fieldIndex
                        Case 0 'version number and culture data'
                            If valueFields(0) = "RALSATO" Then
                                TrialData(trialindex).swVersion = valueFields(2)
                                If loadCultureInfo Then
                                    Try
                                        currentculture = New CultureInfo(valueFields(valueFields.Length - 1)) '' read culture info from file to process data 
                                    Catch ex As Exception
                                    End Try
                                End If
                                fieldIndex = 1
                            Else '' generate error message - file is not appropriate for this program
                                MessageBox.Show("Raw File Format Error - SW Version")
                                completed = False
                                Exit Function
                            End If
                        Case 1 ' Radar Gun Speed Units
                            ic = 0
                            For iv = ic To ic + 12
                                If valueFields(iv) <> "" Then
                                    Exit For
                                End If
                            Next
                            ' The units code is parsed as a Single and accepted only if it is
                            ' below the number of names in RadarGunUnits; with three names, 0, 1
                            ' and 2 pass. CInt then stores it as an integer index.
                            Dim unitsValue As Single = Convert.ToSingle(valueFields(iv), currentculture)
                            Dim radarUnits As String() = System.Enum.GetNames(GetType(RadarGunUnits))
                            If unitsValue < radarUnits.Length Then
                                TrialData(trialindex).radarUnitsIndex = CInt(unitsValue)
                                fieldIndex = 2
                            Else 'invalid data - generate an error
                                MessageBox.Show("Raw File Format Error - Radar Gun Units")
                                completed = False
                                Exit Function
                            End If
                        Case 2 ' data mode line
                            ic = 0
                            For iv = ic To ic + 12
                                If valueFields(iv) <> "" Then
                                    Exit For
                                End If
                            Next
                            ' The code goes through Single and then CInt, so a value written as
                            ' "2.0" converts as well as "2".
                            holderchar = CInt(Convert.ToSingle(valueFields(iv), currentculture))
                            TrialData(trialindex).rawDataTypeIndex = holderchar
                            fieldIndex = 3
                        Case 3 ' sample line
                            ic = 0
                            For iv = ic To ic + 12
                                If valueFields(iv) <> "" Then
                                    Exit For
                                End If
                            Next
                            holderchar = CInt(Convert.ToSingle(valueFields(iv), currentculture))
                            ' The count must be positive. The raw arrays get three slots more than
                            ' the count, and the row stage reads that many rows; a count of 100
                            ' means 103 rows, indices 0 to 102.
                            If holderchar > 0 Then
                                TrialData(trialindex).rawLength = holderchar
                                ResizeRawTrialData(holderchar + 3, trialindex)
                                fieldIndex = 4
                            Else 'invalid data - generate an error
                                MessageBox.Show("Raw File Format Error - Samples Num")
                                completed = False
                                Exit Function
                            End If
                        Case 4 ' data lines
                            ic = 0
                            For iv = ic To ic + 12
                                If valueFields(iv) <> "" Then
                                    Exit For
                                End If
                            Next
                            ' The sample number is the row index, not a file value. The time axis
                            ' uses the trial's existing timePeriod, which this method never sets;
                            ' in this file only the processed loaders set it, from the SAMPLE
                            ' line.
                            TrialData(trialindex).rawSampleNum(ir) = ir
                            TrialData(trialindex).rawTimeLine(ir) = TrialData(trialindex).timePeriod * ir
                            TrialData(trialindex).rawData(ir) = Convert.ToSingle(valueFields(iv), currentculture)
                            ir += 1
                            ' After rawLength + 3 rows the stage moves to 5, where any further
                            ' line is rejected as a count mismatch. A file with fewer rows simply
                            ' ends the loop and still returns True.
                            If ir > TrialData(trialindex).rawLength + 2 Then
                                fieldIndex = 5
                            End If
                        Case 5 ' file end line
                            MessageBox.Show("Raw File Format Error - Samples Num does not match number of samples")
                            completed = False
                            Exit Function
                    End Select
                End While
            End Using
            completed = True
        Catch exception As Exception
            log.LogException(exception)
            MessageBox.Show("Raw File Load Exception Error ")
        End Try
        Return completed
    End Function

    'load processed data file to temp trial for processing only 
    Friend Function LoadPostProcData(ByRef trial As TrialDatum, ByVal filename As String) As Boolean
        ' Parses the processed-data format into the TrialDatum passed ByRef, filling it in place.
        ' Unlike LoadProcData, it ignores any culture in the header and converts with CInt, CSng
        ' and Val. Every failure shows the same generic message and returns False.
        Dim completed As Boolean = False
        Dim fieldIndex As Integer = 0
        Dim valueFields() As String
        Dim ir As Integer
        Dim iend As Integer
        Dim acceltime As Single
        Dim commentcount As Integer
        Dim datetemp As DateTime
        Dim iv As Integer
        Dim startRead As Integer
        Dim dataTypeIndexLoc As Integer
        Try
            completed = False
            fieldIndex = 0
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(filename)
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(" ")
                While MyReader.EndOfData = False
                    valueFields = MyReader.ReadFields()
                    'handle comments
                    If fieldIndex = 2 AndAlso valueFields.Length = 1 Then
                        fieldIndex = 3
                    End If
                    Select Case fieldIndex
                        Case 0
                            If valueFields(0) = "RALSATO" Then
                                trial.swVersion = valueFields(2)
                                fieldIndex = 1
                            Else
                                MessageBox.Show("Filter error loading file.", "Processing Error")
                                completed = False
                                Exit Function
                            End If
                        Case 1
                            ' The name line is checked and consumed only to keep the stages
                            ' aligned; its text is not copied into trial.
                            If valueFields(0) = "TRIAL" Then
                                For iv = 4 To valueFields.Length - 1
                                Next
                                fieldIndex = 2
                            Else
                                MessageBox.Show("Filter error loading file.", "Processing Error")
                                completed = False
                                Exit Function
                            End If
                        Case 2 'trial created date
                            Dim DateTempString As String
                            Dim dateValid As Boolean = False

                            ' Date parsing follows the same three steps as LoadProcData: invariant
                            ' when tagged with dateNoteString, then machine culture, then en-US,
                            ' falling back to the default DateTime.
                            If valueFields.Length >= 3 AndAlso valueFields(2) = dateNoteString Then '' file written isn't local culture date format, so get created date string not including comment string
                                Try '' convert to datetime - note in s/w version 2.0 file save, culture info set to invariant
                                    DateTempString = valueFields(0) & " " & valueFields(1)
                                    datetemp = Convert.ToDateTime(DateTempString, DateTimeFormatInfo.InvariantInfo)
                                    dateValid = True
                                Catch exception As Exception
                                    log.LogException(exception)
                                    datetemp = Nothing
                                End Try
                            End If
                            If dateValid = False Then '' file is created date format in local culture.
                                DateTempString = valueFields(0)
                                For iv = 1 To valueFields.Length - 1
                                    DateTempString &= " " & valueFields(iv)
                                Next
                                Try ' to convert the string using local culture info, Note: This should work in the simple US environment, or if local is US.  Works for Year/Month/Day (not y/d/m)
                                    datetemp = Convert.ToDateTime(DateTempString)
                                    dateValid = True
                                Catch exception As Exception
                                    log.LogException(exception)
                                    datetemp = Nothing
                                End Try
                                If dateValid = False Then '' If it fails, convert it assuming the string is in U.S. (MM/dd/yyyy) format
                                    Try
                                        Dim newculture As New CultureInfo("en-US") '' us date format has 12 to 24 h conversions in string I think.
                                        datetemp = Convert.ToDateTime(DateTempString, newculture)
                                        dateValid = True
                                    Catch exception As Exception
                                        log.LogException(exception)
                                        datetemp = Nothing
                                    End Try
                                End If
                            End If
                            trial.trialDate = datetemp
                            fieldIndex = 3
                        Case 3
                            If valueFields.Length = 1 Then
                                ' The count must be the only field, and CInt parses it with the
                                ' machine culture. Zero goes straight to the sample-rate stage.
                                commentcount = CInt(valueFields(0))
                                If commentcount = 0 Then
                                    fieldIndex = 5
                                Else
                                    iend = commentcount
                                    fieldIndex = 4
                                End If
                            Else 'invalid data
                                MessageBox.Show("Filter error loading file.", "Processing Error")
                                completed = False
                                Exit Function
                            End If
                        Case 4 'user comments
                            If iend > 0 Then
                                For iv = 0 To valueFields.Length - 1
                                Next
                            End If
                            ' Comment lines are counted down so the stages stay aligned, but their
                            ' text is not kept.
                            iend -= 1
                            If iend <= 0 Then
                                fieldIndex = 5
                            End If
                        Case 5
                            If valueFields(0) = "SAMPLE" Then
                                ' timePeriod is the reciprocal of the fifth field, so 250 gives
                                ' 0.004. Zero is rejected because it has no reciprocal.
                                acceltime = CSng(valueFields(4))
                                If acceltime <> CSng(0) Then
                                    acceltime = (1.0F / acceltime)
                                Else
                                    MessageBox.Show("Filter error loading file.", "Processing Error")
                                    completed = False
                                    Exit Function
                                End If
                                trial.samplerate = CSng(valueFields(4))
                                trial.timePeriod = acceltime
                                fieldIndex = 6
                            Else 'invalid data
                                MessageBox.Show("Filter error loading file.", "Processing Error")
                                completed = False
                                Exit Function
                            End If
                        Case 6
                            ' This is the same sample-count lookup as LoadProcData, but it calls
                            ' the ResizeProcTrialData overload that takes the TrialDatum itself.
                            For ic = 0 To 2
                                For iv = startRead To startRead + 12
                                    If valueFields(iv) <> "" Then
                                        Exit For
                                    End If
                                Next
                                startRead = iv + 1
                                If iv = valueFields.Length - 1 Then
                                    ResizeProcTrialData(CInt(CDbl(valueFields(iv)) + 1), trial)
                                End If
                            Next
                            fieldIndex = 7
                        Case 7
                            If valueFields(0) = "DATA" Then
                                dataTypeIndexLoc = 0
                                For ic = 0 To 20
                                    If valueFields(ic) = ":" Then
                                        dataTypeIndexLoc = ic + 1
                                        Exit For
                                    End If
                                Next
                                startRead = dataTypeIndexLoc
                                For iv = startRead To startRead + 12
                                    If valueFields(iv) <> "" Then
                                        Exit For
                                    End If
                                Next
                                trial.dataTypeIndex = CInt(valueFields(iv))
                            Else 'invalid data
                                MessageBox.Show("Filter error loading file.", "Processing Error")
                                completed = False
                                Exit Function
                            End If
                            fieldIndex = 8
                        Case 8
                            If valueFields(0) = "UNITS" Then
                                dataTypeIndexLoc = 0
                                For ic = 0 To 20
                                    If valueFields(ic) = ":" Then
                                        dataTypeIndexLoc = ic + 1
                                        Exit For
                                    End If
                                Next
                                startRead = dataTypeIndexLoc
                                For iv = startRead To startRead + 12
                                    If valueFields(iv) <> "" Then
                                        Exit For
                                    End If
                                Next
                                trial.displayUnitsIndex = CInt(valueFields(iv))
                            Else 'invalid data
                                MessageBox.Show("Filter error loading file.", "Processing Error")
                                completed = False
                                Exit Function
                            End If
                            fieldIndex = 9
                        Case 9
                            'empty case
                            fieldIndex = 10
                        Case 10
                            'empty case
                            fieldIndex = 11
                        Case 11
                            'empty case for now
                            fieldIndex = 12
                        Case 12
                            'empty case for now
                            fieldIndex = 13
                        Case 13
                            ' Only the first three columns of each row are read: the sample
                            ' number, the recomputed time (timePeriod times row index) and the
                            ' data value. Anything after the third column is ignored.
                            dataTypeIndexLoc = 0
                            For ic = 0 To 2
                                startRead = dataTypeIndexLoc
                                For iv = startRead To startRead + 12
                                    If valueFields(iv) <> "" Then
                                        Exit For
                                    End If
                                Next
                                dataTypeIndexLoc = iv + 1
                                Select Case ic
                                    Case 0
                                        trial.sampleNum(ir) = CInt(valueFields(iv))
                                    Case 1
                                        trial.procTimeLine(ir) = trial.timePeriod * ir
                                    Case 2
                                        ' Val reads the leading number with "." as the decimal
                                        ' separator whatever the culture, and yields 0 for
                                        ' non-numeric text. Negative values are clamped to 0, so
                                        ' "-1.5" stores 0 and "3.2" stores 3.2.
                                        Dim tempsing As Single = CSng(Val(valueFields(iv)))
                                        If tempsing < 0 Then
                                            tempsing = 0
                                        End If
                                        trial.procData(ir) = tempsing
                                    Case 3
                                        trial.procAccel(ir) = CSng(valueFields(iv))
                                    Case 4
                                        trial.procDist(ir) = CSng(valueFields(iv))
                                End Select
                            Next
                            ir += 1
                            ' The row count comes from the length of procData as sized by the
                            ' resize above. After that many rows, the next line must be END.
                            If ir > trial.procData.Length - 1 Then
                                fieldIndex = 14
                            End If
                        Case 14
                            If valueFields(0) <> "END" Then 'invalid data
                                MessageBox.Show("Filter error loading file.", "Processing Error")
                                completed = False
                                Exit Function
                            End If
                    End Select
                End While
            End Using
            completed = True
        Catch exception As Exception
            log.LogException(exception)
            MessageBox.Show("Filter error loading file.", "Processing Error")
        End Try
        Return completed
    End Function
#End Region

#Region "Save Files"
    'initiate processed data save
    Friend Function SaveTrials(ByVal savestyle As Integer, Optional ByVal trialindex As Integer = 0, Optional ByVal filedialogstyle As Integer = 1) As Boolean
        ' savestyle chooses what to save. 0 saves trialindex with the given dialog style, 1 saves
        ' the active trial through the dialog, 2 saves the trials selected in Trials, and 3 saves
        ' every trial; styles 2 and 3 first ask for OK/Cancel confirmation. An exception is
        ' logged, and the method returns whatever completed held at that point.
        Dim completed As Boolean = False
        Try
            Select Case savestyle
                Case 0  'save active trial with filedialogstyle specified - to allow quick save.
                    If SaveThisTrial(trialindex, filedialogstyle) Then
                        completed = True
                    End If
                Case 1 ' save active trial
                    ' AndAlso short-circuits, so no save dialog opens when ActiveTrialValid
                    ' returns False.
                    If ActiveTrialValid() AndAlso SaveThisTrial(activeTrialIndex, 1) Then
                        completed = True
                    End If
                Case 2 ' save selected trials in current batch
                    Dim temptrialseq() As Integer = Trials.GetSelectedArray()
                    If MessageBox.Show("Save Selected Trials?", "Save Trials", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                        ' Each selected trial gets its own save dialog. completed becomes True
                        ' once the user confirms, whatever each individual save returns.
                        For Ic = 0 To temptrialseq.Length - 1
                            SaveThisTrial(temptrialseq(Ic), 1)
                        Next
                        completed = True
                    End If
                Case 3 ' save all trials in current batch
                    If MessageBox.Show("Save All Trials?", "Save Trials", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                        ' Every trial in TrialData is saved with a dialog. completed becomes True
                        ' only if the array has at least one element and the user confirmed.
                        For Ic = 0 To TrialData.Length - 1
                            SaveThisTrial(Ic, 1)
                            completed = True
                        Next
                    End If
            End Select
        Catch exception As Exception
            log.LogException(exception)
        End Try
        Return completed
    End Function 'SaveTrials
    'save processed data for single trial using filedialog
    Friend Function SaveThisTrial(ByVal trialindex As Integer, ByVal filedialogstyle As Integer) As Boolean
        ' Chooses the target path by filedialogstyle, then writes the processed file and, unless
        ' the trial is an average, a raw file next to it. Returns True only when a path was chosen
        ' and both calls finished without an exception.
        Dim completed As Boolean = False
        Try
            Dim filename As String = ""
            Select Case filedialogstyle
                ' Style 0 overwrites the trial's current file, style 2 builds a quick-save name in
                ' defaultDataDirectory with the .rad extension, and any other value asks the user
                ' with a dialog.
                Case 0
                    filename = TrialData(trialindex).fullFileName
                Case 2
                    filename = System.IO.Path.Combine(defaultDataDirectory, GetQuickSaveFileName() & ".rad")
                Case Else
                    ' The dialog opens in the last directory used and suggests the trial's current
                    ' file name with a .rad extension. With DereferenceLinks set to False, a
                    ' chosen shortcut is returned as its own path rather than its target.
                    SaveFileDialog1.Title = "Save Trial"
                    SaveFileDialog1.InitialDirectory = latestDataDirectory
                    SaveFileDialog1.DereferenceLinks = False
                    SaveFileDialog1.FileName = IO.Path.GetFileNameWithoutExtension(TrialData(trialindex).fullFileName) & ".rad"
                    SaveFileDialog1.Filter = "Data Files (*.rad)|*.rad|All Files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        filename = SaveFileDialog1.FileName
                    End If
            End Select

            ' An empty path, from a cancelled dialog or from style 0 on a trial without a file
            ' name, skips saving and returns False. Otherwise the chosen directory becomes
            ' latestDataDirectory, so the next dialog starts there.
            If filename <> "" Then
                latestDataDirectory = System.IO.Path.GetDirectoryName(filename)
                ' When the trial is saved under a different path, it is renamed through
                ' UpdateTrialName before either file is written.
                If filename <> TrialData(trialindex).fullFileName Then
                    UpdateTrialName(trialindex, filename)
                End If
                SaveProcDataFile(trialindex, filename)
                If TrialData(trialindex).isAverageTrial = False Then
                    Dim rawfilename As String
                    ' The raw file shares the path and differs only in extension, so run1.rad is
                    ' paired with run1.rda.
                    rawfilename = System.IO.Path.ChangeExtension(filename, "rda") '' use .rda ext.

                    SaveRawDataFile(trialindex, rawfilename)
                End If
                ' The changed flag is cleared only after both writes. A write that throws jumps to
                ' the handler and leaves the trial marked as changed.
                MarkTrialChanged(trialindex, False)
                completed = True
            End If
        Catch exception As Exception
            log.LogException(exception)
        End Try
        Return completed
    End Function
#End Region
End Class 'Main
