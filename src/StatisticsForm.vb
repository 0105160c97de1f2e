''' <summary>
''' Computes and displays a table of statistics for each loaded trial, reading the processed
''' distance, data and time arrays that the main form keeps in TrialData. The statistic definitions
''' live in StatsList as parallel arrays indexed by stat position. On load they come from the user
''' default XML list when it deserializes, or else from built-in US or metric tables, and they are
''' saved or loaded again through XmlSerializer. UpdateStats is the usual entry point: UpdateGrid
''' first rebuilds an empty grid with one row per trial and one column per stat, or the transpose,
''' and then CalculateStats fills each cell by interpolating values at each stat's start and end
''' measurements, shifted by the rollout when rollout mode is on. Row and column positions equal
''' trial and stat indexes, and selection follows a trailing "+" in the reference text of the main
''' Trials grid. Closing the form only minimizes it, so this instance and its list survive.
''' </summary>
Public Class StatisticsForm
    ''' <summary>
    ''' Source of TrialData, the Trials grid, the Config display units and interpolation settings,
    ''' and the SelectTrial, EditGraphMode and PrintStatistics calls that this form forwards to.
    ''' </summary>
    Private main As Main
    Private log As LogHandler
    ''' <summary>
    ''' Setup dialog for editing the list, created by ShowSetupStats, LoadStatsList or
    ''' SaveStatsList. It must already exist before SaveStatisticsList takes its dialog path or
    ''' NewStatisticsList runs, since both use it without a check.
    ''' </summary>
    Friend StatsSetup As StatisticsSetupForm
    ''' <summary>
    ''' Every per-stat array in this list must have the same length as StatName, because loops here
    ''' take their bound from StatName.Length and index all arrays with it. LoadFactoryDefaultStats,
    ''' DeleteStat and InsertStat resize the arrays together for this reason. LoadStatisticsList and
    ''' NewStatisticsList replace the whole object.
    ''' </summary>
    Friend StatsList As StatsListDatum
    Private myMath As MathClass
    ''' <summary>
    ''' Grid column of the first stat in column layout, after the fixed Trial and Trial Name
    ''' columns. Stat j lives in column statColBase + j whether or not it is visible.
    ''' </summary>
    Friend statColBase As Integer = 2
    ''' <summary>
    ''' Grid row of the first stat in transposed layout; stat j lives in row statRowBase + j.
    ''' </summary>
    Private statRowBase As Integer = 0
    Private itemOneBaseText As String = "Trial"
    Private itemTwoBaseText As String = "Trial Name"

    ''' <summary>
    ''' Takes the log from main before InitializeComponent so that later handlers can log. The list
    ''' starts as a new StatsListDatum, and the Load handler fills it.
    ''' </summary>
    Friend Sub New(ByRef main As Main)

        Me.main = main
        log = main.log
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        StatsList = New StatsListDatum
        ' Interpolation helpers used by the three Find functions and by FindRolloutTime.
        myMath = New MathClass(main)

    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form is minimized instead, so the grid, the list and any
    ''' StatsSetup reference stay in place for the next time the form is shown.
    ''' </summary>
    Private Sub StatisticsForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            Me.WindowState = FormWindowState.Minimized
            e.Cancel = True
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the grid structure from StatsList and main.TrialData without computing values.
    ''' Cells are left blank for CalculateStats, which writes into them by row and column index, so
    ''' both methods must agree on the layout chosen by ListFormatColumns. The method ends by
    ''' reapplying the trial selection, which clearing the grid discards.
    ''' </summary>
    Friend Sub UpdateGrid()
        Try
            Dim newNumCols As Integer = 0
            Dim colCount As Integer
            Dim colName As String
            Dim numColsChecked As Integer = 0
            With DataGridView
                .Rows.Clear()
                .Columns.Clear()
                ' Column layout: one row per trial, two fixed columns, then one column per stat.
                If StatsList.ListFormatColumns = True Then
                    .RowHeadersVisible = False
                    .Columns.Add("Column0", "Trial")
                    .Columns(0).Width = 50
                    .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
                    .Columns.Add("Column1", "Trial Name")
                    .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
                    ' A column is created for every stat, checked or not, so a stat's column index
                    ' stays statColBase plus its list index. Unchecked stats are only hidden, and
                    ' UpdateColumnView can show them again without a rebuild. The header reads
                    ' "Header1 (Header2)".
                    For i = 0 To StatsList.StatName.Length - 1
                        colCount = .Columns.Count
                        colName = "Column" & colCount
                        .Columns.Add(colName, StatsList.StatHeader1Text(i) & " (" & StatsList.StatHeader2Text(i) &
                            ")")
                        .Columns(colCount).Width = defaultStatColumnWidth
                        .Columns(colCount).SortMode = DataGridViewColumnSortMode.NotSortable
                        If StatsList.StatChecked(i) = True Then
                            .Columns(colCount).Visible = True
                            newNumCols += 1
                        Else
                            .Columns(colCount).Visible = False
                        End If
                    Next
                    ' newNumCols counts only the visible stat columns, plus 4 share units for
                    ' Trial Name, which then gets four times a stat column's fill weight. Example:
                    ' 6 checked stats give 10, so columnPercent is 10, Trial Name weight is 40 and
                    ' each stat column is 10. Column 0 is not set to Fill, so it keeps its fixed
                    ' width of 50.
                    newNumCols += 4  'Account for Trial, Trial Name
                    Dim columnPercent As Single = 100 / newNumCols
                    .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    .Columns(1).FillWeight = 4 * columnPercent
                    ' The loop also covers hidden stat columns; fill weights are relative, and
                    ' hidden columns take no space.
                    For i = statColBase To .Columns.Count - 1
                        .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        .Columns(i).FillWeight = columnPercent
                    Next
                    ' Rows are added only for trials that are not Nothing and are in use, yet each
                    ' row is addressed as row i. In-use trials must therefore occupy the leading
                    ' TrialData entries for row and trial indexes to match. Reference text and
                    ' name are copied from the main Trials grid, and row visibility follows that
                    ' grid's column 5 cell converted to Boolean.
                    For i = 0 To main.TrialData.Length - 1
                        If (main.TrialData(i) IsNot Nothing AndAlso main.TrialData(i).inUse = True) Then
                            .Rows.Add()
                            .Rows(i).Cells(0).Value = main.Trials.DataGridView.Rows(i).Cells(0).Value
                            .Rows(i).Cells(1).Value = main.Trials.DataGridView.Rows(i).Cells(1).Value
                            .Rows(i).Visible = CType(main.Trials.DataGridView.Rows(i).Cells(5).Value, Boolean)
                        End If
                    Next
                Else
                    ' Transposed layout: one column per trial and one row per stat. Selection mode
                    ' is switched to CellSelect before columns are added, because a DataGridView
                    ' in FullColumnSelect refuses columns whose sort mode is automatic. Each trial
                    ' column is made NotSortable before FullColumnSelect is restored below.
                    .SelectionMode = DataGridViewSelectionMode.CellSelect
                    ' When the first trial is not in use, the list is treated as empty and a
                    ' single placeholder "Trial Name" column is shown.
                    If Not main.TrialData(0).inUse Then
                        .Columns.Add("Column0", "Trial Name")
                        .Columns(0).Width = defaultTrialNameColumnWidth
                    Else
                        ' One column per TrialData entry, headed by its fileName, with visibility
                        ' taken from column 5 of the matching Trials grid row; the column index
                        ' equals the trial index.
                        For i = 0 To main.TrialData.Length - 1
                            colCount = .Columns.Count
                            colName = "Column" & colCount
                            .Columns.Add(colName, main.TrialData(i).fileName)
                            .Columns(colCount).Width = defaultTrialNameColumnWidth
                            .Columns(colCount).SortMode = DataGridViewColumnSortMode.NotSortable
                            .Columns(colCount).Visible = CType(main.Trials.DataGridView.Rows(i).Cells(5).Value, Boolean)
                        Next
                    End If
                    .SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                    .RowHeadersVisible = True
                    ' A row is created for every stat and hidden when the stat is unchecked, so
                    ' stat j stays at row statRowBase + j. The row header shows Header1 and the
                    ' measurement units, and the row height reuses defaultStatColumnWidth.
                    For i = 0 To StatsList.StatName.Length - 1
                        .Rows.Add()
                        .Rows(i).HeaderCell.Value = StatsList.StatHeader1Text(i) & " (" & StatsList.StatMeasUnits(i) & ")"
                        .Rows(i).Height = defaultStatColumnWidth
                        If StatsList.StatChecked(i) = True Then
                            .Rows(i).Visible = True
                            numColsChecked += 1
                        Else
                            .Rows(i).Visible = False
                        End If
                    Next
                    ' Every trial column, visible or not, gets an equal fill weight; 4 columns
                    ' give 25 each.
                    newNumCols = .Columns.Count
                    Dim columnPercent As Single = 100 / newNumCols
                    For i = 0 To .Columns.Count - 1
                        .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        .Columns(i).FillWeight = columnPercent
                    Next
                End If
            End With
            ' Reapplies the "+" markers from the main Trials grid as row or column selection.
            UpdateDataGridSelection()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Sets up help, then picks the stat list. It uses the user default file in userAppDataPath
    ''' when that file exists and loads, and factory defaults otherwise, and then builds the empty
    ''' grid. Values are not computed here, and any exception in this handler is discarded without
    ''' logging.
    ''' </summary>
    Private Sub StatisticsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Setup help file
            HelpProvider1.HelpNamespace = appFilePath & helpFileName
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
            HelpProvider1.SetHelpKeyword(Me, helpStatisticsForm)

            'Set up default stats list
            If IO.File.Exists(IO.Path.Combine(userAppDataPath, statsUserDefaultStatListFileName)) Then
                ' LoadStatisticsList returns False for a missing, unreadable or malformed file,
                ' which falls back to the factory list.
                If Not LoadStatisticsList(statsUserDefaultStatListFileName) Then LoadFactoryDefaultStats()
            Else
                LoadFactoryDefaultStats()
            End If

            UpdateGrid()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the stat definitions with the built-in tables that match
    ''' main.Config.DisplayUnitsIndex: index 1 or 4 uses the US tables and index 2 or 3 the metric
    ''' tables. Any other index leaves the stat arrays as they were, while the list name, file name,
    ''' layout and rollout settings are still reset. The grid is not rebuilt here.
    ''' </summary>
    Friend Sub LoadFactoryDefaultStats()

        Try
            StatsList.ListFileName = ""
            StatsList.ListTextName = statsFactoryDefaultStatListTextName
            ' Factory lists always start in column layout, and the selection mode is set to match.
            StatsList.ListFormatColumns = True
            DataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            StatsList.ListRolloutMode = defaultStatListRolloutMode
            StatsList.ListRolloutDistance = defaultStatListRolloutDistance
            Select Case main.Config.DisplayUnitsIndex
                Case 1, 4
                    StatsList.ListRolloutUnitsIndex = defaultUSStatListRolloutUnits
                    ' Every parallel array is resized to the length of the names table before the
                    ' copy, which keeps the equal-length rule that the rest of the form relies on.
                    ' ReDim without Preserve discards the previous contents.
                    ReDim StatsList.StatSelected(defaultUSStatNames.Length - 1)
                    ReDim StatsList.StatName(defaultUSStatNames.Length - 1)
                    ReDim StatsList.StatHeader1Text(defaultUSStatNames.Length - 1)
                    ReDim StatsList.StatHeader2Text(defaultUSStatNames.Length - 1)
                    ReDim StatsList.StatChecked(defaultUSStatNames.Length - 1)
                    ReDim StatsList.StatType(defaultUSStatNames.Length - 1)
                    ReDim StatsList.StatRunType(defaultUSStatNames.Length - 1)
                    ReDim StatsList.StatStartMeas(defaultUSStatNames.Length - 1)
                    ReDim StatsList.StatEndMeas(defaultUSStatNames.Length - 1)
                    ReDim StatsList.StatMeasUnits(defaultUSStatNames.Length - 1)
                    ReDim StatsList.StatValue(defaultUSStatNames.Length - 1)
                    ' Each stat starts selected and with a value of 0; its checked state and other
                    ' fields come from the matching default table at the same index.
                    For i = 0 To defaultUSStatNames.Length - 1
                        StatsList.StatSelected(i) = True
                        StatsList.StatName(i) = defaultUSStatNames(i)
                        StatsList.StatHeader1Text(i) = defaultUSStatHeader1Text(i)
                        StatsList.StatHeader2Text(i) = defaultUSStatHeader2Text(i)
                        StatsList.StatChecked(i) = defaultUSStatChecked(i)
                        StatsList.StatType(i) = defaultUSStatType(i)
                        StatsList.StatRunType(i) = defaultUSStatRunType(i)
                        StatsList.StatStartMeas(i) = defaultUSStatStartMeas(i)
                        StatsList.StatEndMeas(i) = defaultUSStatEndMeas(i)
                        StatsList.StatMeasUnits(i) = defaultUSStatMeasUnits(i)
                        StatsList.StatValue(i) = 0
                    Next
                ' Metric branch, with the same resize-then-copy order as the US branch, driven by
                ' the length of defaultMetricStatNames.
                Case 2, 3
                    StatsList.ListRolloutUnitsIndex = defaultMetricStatListRolloutUnits
                    ReDim StatsList.StatSelected(defaultMetricStatNames.Length - 1)
                    ReDim StatsList.StatName(defaultMetricStatNames.Length - 1)
                    ReDim StatsList.StatHeader1Text(defaultMetricStatNames.Length - 1)
                    ReDim StatsList.StatHeader2Text(defaultMetricStatNames.Length - 1)
                    ReDim StatsList.StatChecked(defaultMetricStatNames.Length - 1)
                    ReDim StatsList.StatType(defaultMetricStatNames.Length - 1)
                    ReDim StatsList.StatRunType(defaultMetricStatNames.Length - 1)
                    ReDim StatsList.StatStartMeas(defaultMetricStatNames.Length - 1)
                    ReDim StatsList.StatEndMeas(defaultMetricStatNames.Length - 1)
                    ReDim StatsList.StatMeasUnits(defaultMetricStatNames.Length - 1)
                    ReDim StatsList.StatValue(defaultMetricStatNames.Length - 1)
                    For i = 0 To defaultMetricStatNames.Length - 1
                        StatsList.StatSelected(i) = True
                        StatsList.StatName(i) = defaultMetricStatNames(i)
                        StatsList.StatHeader1Text(i) = defaultMetricStatHeader1Text(i)
                        StatsList.StatHeader2Text(i) = defaultMetricStatHeader2Text(i)
                        StatsList.StatChecked(i) = defaultMetricStatChecked(i)
                        StatsList.StatType(i) = defaultMetricStatType(i)
                        StatsList.StatRunType(i) = defaultMetricStatRunType(i)
                        StatsList.StatStartMeas(i) = defaultMetricStatStartMeas(i)
                        StatsList.StatEndMeas(i) = defaultMetricStatEndMeas(i)
                        StatsList.StatMeasUnits(i) = defaultMetricStatMeasUnits(i)
                        StatsList.StatValue(i) = 0
                    Next
            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces StatsList with a list deserialized from an .slm XML file. With no file name the
    ''' user picks one in an open dialog; otherwise the name is joined to userAppDataPath. Returns
    ''' True only when deserialization completes. A cancelled dialog or any caught error returns
    ''' False and leaves StatsList unchanged. The grid is not refreshed, so callers must rebuild it.
    ''' </summary>
    Friend Function LoadStatisticsList(Optional filename As String = Nothing) As Boolean

        LoadStatisticsList = False
        Try

            'Open Statistics List 
            Dim fileToUse As String
            ' For a String, VB treats Nothing and "" as equal in this comparison, so an empty name
            ' also opens the dialog.
            If filename = Nothing Then
                OpenFileDialog1.FileName = ""
                OpenFileDialog1.InitialDirectory = userAppDataPath
                OpenFileDialog1.DereferenceLinks = False
                OpenFileDialog1.Filter = "Statistics List (*.slm)|*.slm"
                If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                    fileToUse = OpenFileDialog1.FileName
                Else
                    LoadStatisticsList = False
                    Exit Function
                End If
            Else
                ' Path.Combine returns the second argument unchanged when it is an absolute path,
                ' so a rooted name bypasses userAppDataPath.
                fileToUse = IO.Path.Combine(userAppDataPath, filename)
            End If

            ' Set before the read so that only a caught exception can turn the result back to
            ' False.
            LoadStatisticsList = True
            Try
                Dim fs As New System.IO.FileStream(fileToUse, System.IO.FileMode.Open)
                ' XmlSerializer reports malformed or mismatching XML as InvalidOperationException,
                ' which is one of the failures caught below.
                Dim reader As New System.Xml.Serialization.XmlSerializer(GetType(StatsListDatum))
                ' StatsList is assigned only after Deserialize returns, so a failed read leaves
                ' the previous list in place.
                StatsList = CType(reader.Deserialize(fs), StatsListDatum)
                fs.Close()
            Catch ex As System.IO.FileNotFoundException
                log.LogException(ex)
                LoadStatisticsList = False
            Catch ex As System.NullReferenceException
                log.LogException(ex)
                LoadStatisticsList = False
            Catch ex As System.InvalidOperationException
                log.LogException(ex)
                LoadStatisticsList = False
            End Try
        Catch ex As Exception
            log.LogException(ex)
            LoadStatisticsList = False
        End Try

    End Function

    ''' <summary>
    ''' Serializes StatsList to XML. Given a file name, it writes straight to userAppDataPath with
    ''' no prompt and leaves ListTextName unchanged. Given none, it asks for a target, updates
    ''' ListTextName and the setup form, and only then writes. Errors are logged, not reported to
    ''' the caller.
    ''' </summary>
    Friend Sub SaveStatisticsList(Optional filename As String = "")

        Try

            'Save Statistics list 
            Dim fileToUse As String
            If filename <> "" Then
                fileToUse = IO.Path.Combine(userAppDataPath, filename)
            Else
                SaveFileDialog1.Title = "Save Statistics List"
                SaveFileDialog1.InitialDirectory = userAppDataPath
                SaveFileDialog1.DereferenceLinks = False
                SaveFileDialog1.Filter = "Statistics List Files (*.slm)|*.slm|All Files (*.*)|*.*"
                ' Repeats the save dialog whenever the user declines to overwrite the user default
                ' list; cancelling the dialog itself returns without writing anything.
                Do
                    ' Each pass of the dialog starts from the last name saved, not from the name
                    ' just rejected.
                    SaveFileDialog1.FileName = statsLatestStatsListSavedFileName
                    If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                        fileToUse = SaveFileDialog1.FileName
                        ' Only the file-name part is compared, so a file with the user default
                        ' name in any folder triggers the prompt. The prompt's default button is
                        ' Cancel.
                        If IO.Path.GetFileName(fileToUse) = statsUserDefaultStatListFileName Then
                            If MessageBox.Show("This is the user default file and user default statistics will be overwritten.  Continue?",
                               "Save Stats List", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Cancel Then
                                Continue Do
                            Else
                                ' The list text name stored inside the file becomes either the
                                ' user default label or the chosen file name without its
                                ' extension; for example, "Drag.slm" gives "Drag".
                                StatsList.ListTextName = statsUserDefaultStatListTextName
                                Exit Do
                            End If
                        Else
                            StatsList.ListTextName = IO.Path.GetFileNameWithoutExtension(fileToUse)
                            Exit Do
                        End If
                    Else
                        Exit Sub
                    End If
                Loop
                ' Remembered so that the next save dialog offers this name. The setup form's text
                ' box is updated directly, so StatsSetup must already exist on this path.
                statsLatestStatsListSavedFileName = IO.Path.GetFileName(fileToUse)
                StatsSetup.ListNameTextBox.Text = StatsList.ListTextName
            End If

            ' Mapping the empty prefix to the empty namespace keeps the serializer from writing
            ' the default xsi and xsd namespace declarations on the root element.
            Dim x As New System.Xml.Serialization.XmlSerializerNamespaces
            x.Add("", "")
            Dim writer As New System.Xml.Serialization.XmlSerializer(GetType(StatsListDatum))
            ' Overwrites any existing file, since append is False, and writes in the Windows-1252
            ' code page rather than UTF-8.
            Dim file As System.IO.TextWriter = New System.IO.StreamWriter(fileToUse, False, System.Text.Encoding.GetEncoding(1252))
            writer.Serialize(file, StatsList, x)
            file.Close()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Starts an empty list, refreshes the setup form from it, then rebuilds and recalculates the
    ''' table. StatsSetup must exist, since it is used without a check.
    ''' </summary>
    Friend Sub NewStatisticsList()

        Try
            StatsList = New StatsListDatum
            StatsSetup.PopulateStatSetupForm()
            UpdateStats()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub SetupStatsMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetupStatsMenuItem.Click
        Try
            ShowSetupStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new setup form on each call and shows it modally, so the call returns only after
    ''' the dialog closes; the new form replaces the previous instance in StatsSetup.
    ''' </summary>
    Friend Sub ShowSetupStats()
        Try
            StatsSetup = New StatisticsSetupForm(main, Me)
            StatsSetup.ShowDialog()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adding any trial rebuilds and recomputes the whole table rather than a single row.
    ''' UpdateStats logs its own exceptions, so False comes back only if something outside it
    ''' throws.
    ''' </summary>
    Friend Function AddTrial(trialindex As Integer) As Boolean
        Try
            UpdateStats()
            Return True
        Catch ex As Exception
            log.LogException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills every stat cell for every trial in TrialData, one trial at a time. For each trial it
    ''' finds the rollout end. For each stat it then picks the x and y arrays by StatType, locates
    ''' the start and end measurements on the x array with the Find functions, and takes the
    ''' difference of the interpolated y values or a value derived from them. Every cell is written,
    ''' left blank when the stat is skipped, so UpdateGrid must first have built a grid of matching
    ''' size. Nothing happens when TrialData(0) is not in use.
    ''' </summary>
    Friend Function CalculateStats(Optional trialindex As Integer = 9999, Optional statindex As Integer = 9999) As Boolean

        Dim i, j, k, startingindex As Integer
        Dim measuredvalue, datapoint, datapoint2 As Single
        Dim dataArray1(0) As Single
        Dim dataArray2(0) As Single
        Dim statvalue As Object
        Dim svstr As String

        Dim profroPeak As Single

        Dim endmeas, rolloutend As Single
        Dim validratesearch As Boolean
        ' A single response object is reused for every search. Each Find call clears valid before
        ' it searches, so a stale result is never read as a fresh one.
        Dim resp As New FindValueResponseDatum

        Try
            If main.TrialData(0).inUse Then
                Dim rolloutdistance As Single = StatsList.ListRolloutDistance
                For i = 0 To main.TrialData.Length - 1
                    ' With rollout mode on, rolloutend becomes the time at which the trial's
                    ' processed distance reaches the rollout distance. Several stat types then
                    ' shift their start and end measurements by this distance or time. With
                    ' rollout mode off, both offsets are 0.
                    If StatsList.ListRolloutMode = True Then
                        rolloutdistance = StatsList.ListRolloutDistance
                        validratesearch = False
                        ' The distance is tripled only when both the display units index and the
                        ' list's rollout units index are 1; for example, 10 becomes 30. The value
                        ' is reloaded from the list for each trial, so the factor never compounds.
                        If main.Config.DisplayUnitsIndex = 1 And StatsList.ListRolloutUnitsIndex = 1 Then rolloutdistance *= 3
                        rolloutend = FindRolloutTime(i, rolloutdistance)
                        ' 9999 is FindRolloutTime's not-found result. The trial then gets a
                        ' message box, and every stat cell for it is left blank because
                        ' validratesearch stays False.
                        If rolloutend <> 9999 Then
                            validratesearch = True
                        Else
                            MessageBox.Show("Specified rollout distance not found in Trial " & i + 1 & ".", "Statistics Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        validratesearch = True
                        rolloutend = 0
                        rolloutdistance = 0
                    End If
                    For j = 0 To StatsList.StatName.Length - 1
                        ' Reset for each stat, so a stat skipped through NextStat writes an empty
                        ' cell rather than the previous stat's value.
                        statvalue = 0
                        svstr = ""
                        datapoint = 0
                        datapoint2 = 0
                        'Validate against trial type (e.g. if displaying Velocity stat, but trial was run as '=DOP')
                        If validratesearch = True AndAlso
                                Not (main.TrialData(i).dataTypeIndex <> 0 And
                                       main.TrialData(i).dataTypeIndex <> 1 And
                                       main.TrialData(i).dataTypeIndex <> 6) AndAlso
                                Not (main.TrialData(i).calcDataTypeIndex <> 0 And
                                       main.TrialData(i).calcDataTypeIndex <> 1 And
                                       main.TrialData(i).calcDataTypeIndex <> 6) Then

                            ' The If above admits only trials whose dataTypeIndex and
                            ' calcDataTypeIndex are each 0, 1 or 6. Here a forward stat (run type
                            ' 0) also needs calcDataTypeIndex 0 or 6, and a reverse stat (run type
                            ' 1) needs 1 or 6; run type 6 passes for any admitted trial. A
                            ' mismatch jumps to NextStat and leaves the cell blank.
                            Select Case StatsList.StatRunType(j)
                                Case 0 'Forward run
                                    If main.TrialData(i).calcDataTypeIndex <> 0 And
                                        main.TrialData(i).calcDataTypeIndex <> 6 Then GoTo NextStat
                                Case 1 'Reverse run
                                    If main.TrialData(i).calcDataTypeIndex <> 1 And
                                        main.TrialData(i).calcDataTypeIndex <> 6 Then GoTo NextStat
                                Case 6 'Filter run
                                    'Nothing to verify
                            End Select
                            ' Start and end measurements are per stat; for some types they are
                            ' shifted below by the rollout offset.
                            measuredvalue = StatsList.StatStartMeas(j)
                            endmeas = StatsList.StatEndMeas(j)
                            ' dataArray1 is the axis that is searched and dataArray2 the axis read
                            ' at the found point. Types 1 and 10 shift run type 0 and 6
                            ' measurements by the rollout distance: start 0, end 60 and rollout 10
                            ' give 10 and 70. Types 4 and 5 shift them by the rollout end time
                            ' instead.
                            Select Case StatsList.StatType(j)
                                Case 0  'Value v. Distance
                                    dataArray1 = main.TrialData(i).procDist
                                    dataArray2 = main.TrialData(i).procData
                                Case 1  'Rate Parameters
                                    dataArray1 = main.TrialData(i).procDist
                                    dataArray2 = main.TrialData(i).procTimeLine
                                    If StatsList.StatRunType(j) = 0 Or StatsList.StatRunType(j) = 6 Then
                                        measuredvalue = measuredvalue + rolloutdistance
                                        endmeas = endmeas + rolloutdistance
                                    End If
                                Case 2  'Value v. Time
                                    dataArray1 = main.TrialData(i).procData
                                    dataArray2 = main.TrialData(i).procTimeLine
                                Case 3
                                    dataArray1 = main.TrialData(i).procData
                                    dataArray2 = main.TrialData(i).procDist
                                Case 4
                                    dataArray1 = main.TrialData(i).procTimeLine
                                    dataArray2 = main.TrialData(i).procData
                                    If StatsList.StatRunType(j) = 0 Or StatsList.StatRunType(j) = 6 Then
                                        measuredvalue = measuredvalue + rolloutend
                                        endmeas = endmeas + rolloutend
                                    End If
                                Case 5  'Profile Rate Parameter
                                    dataArray1 = main.TrialData(i).procTimeLine
                                    dataArray2 = main.TrialData(i).procDist
                                    If StatsList.StatRunType(j) = 0 Or StatsList.StatRunType(j) = 6 Then
                                        measuredvalue = measuredvalue + rolloutend
                                        endmeas = endmeas + rolloutend
                                    End If
                                ' Type 6 reads only dataArray1.
                                Case 6  'Max Speed
                                    dataArray1 = main.TrialData(i).procData
                                Case 7  'Final Speed
                                    dataArray1 = main.TrialData(i).procData
                                    dataArray2 = main.TrialData(i).procTimeLine
                                Case 8
                                    dataArray1 = main.TrialData(i).procDist
                                    dataArray2 = main.TrialData(i).procTimeLine
                                Case 9  'Value v. Distance
                                    dataArray1 = main.TrialData(i).procDist
                                    dataArray2 = main.TrialData(i).procTimeLine
                                Case 10 'Accels/Decels Counters
                                    dataArray1 = main.TrialData(i).procDist
                                    dataArray2 = main.TrialData(i).procTimeLine
                                    If StatsList.StatRunType(j) = 0 Or StatsList.StatRunType(j) = 6 Then
                                        measuredvalue = measuredvalue + rolloutdistance
                                        endmeas = endmeas + rolloutdistance
                                    End If
                                Case 11 'Max Profile Rate
                                    dataArray1 = main.TrialData(i).procDist
                                    dataArray2 = main.TrialData(i).procData
                                    ' Type 11 is computed only for run types 0 and 6; other run
                                    ' types are left blank.
                                    If Not (StatsList.StatRunType(j) = 0 Or StatsList.StatRunType(j) = 6) Then GoTo NextStat
                            End Select
                            'Perform calculation for stat
                            'Change units
                            Select Case StatsList.StatType(j)
                                ' Takes the maximum of dataArray1 from index 1 to the end, so
                                ' element 0 is not compared, and converts it with XlateSpeedUnits
                                ' for display units index 3 or 4. Example: 0, 12, 30, 25 gives 30.
                                Case 6
                                    statvalue = dataArray1(1)
                                    For k = 2 To dataArray1.Length - 1
                                        If dataArray1(k) > statvalue Then
                                            statvalue = dataArray1(k)
                                        End If
                                    Next
                                    If main.Config.DisplayUnitsIndex = 3 Then
                                        statvalue = XlateSpeedUnits(3, 2, statvalue)
                                    ElseIf main.Config.DisplayUnitsIndex = 4 Then
                                        statvalue = XlateSpeedUnits(4, 1, statvalue)
                                    End If
                                ' Starts from the last time value. Then, for each new maximum of
                                ' the distance array after index 1, it takes that point's time
                                ' minus rolloutend, ending with the time of the largest distance
                                ' relative to the rollout end. If no element after index 1 exceeds
                                ' dataArray1(1), the last time value is kept without the offset.
                                ' Example: distances 0, 5, 9, 12, 12 and times 0, 1, 2, 3, 4 with
                                ' rolloutend 1 give 3 - 1 = 2.
                                Case 7  'Final Speed
                                    statvalue = dataArray2(dataArray2.Length - 1)
                                    'Find time at largest Xval in curve
                                    profroPeak = dataArray1(1)
                                    For k = 2 To dataArray1.Length - 1
                                        If profroPeak < dataArray1(k) Then
                                            profroPeak = dataArray1(k)
                                            statvalue = dataArray2(k) - rolloutend
                                        End If
                                    Next
                                ' Difference of the y values between the start and end distances.
                                ' The end search starts at the index where the start was found, so
                                ' it only considers points from there onward. For display units
                                ' index 4, the measurements are first converted from index 1
                                ' units.
                                Case 10
                                    If main.Config.DisplayUnitsIndex = 4 Then
                                        measuredvalue = XlateDistUnits(1, 4, measuredvalue)
                                        endmeas = XlateDistUnits(1, 4, endmeas)
                                    End If
                                    FindValueIncreasing(dataArray1, dataArray2, measuredvalue, 0, resp)
                                    If resp.valid = True Then
                                        datapoint = resp.value
                                        startingindex = resp.location
                                    Else
                                        GoTo NextStat
                                    End If
                                    FindValueIncreasing(dataArray1, dataArray2, endmeas, startingindex, resp)
                                    If resp.valid = True Then
                                        datapoint2 = resp.value
                                    Else
                                        GoTo NextStat
                                    End If
                                    statvalue = datapoint2 - datapoint
                                ' Types 0 and 11 both read procData against procDist. How the
                                ' interval is located depends on the run type, and run type 6
                                ' leaves statvalue at 0, shown as "0.00".
                                Case 0, 11
                                    Select Case StatsList.StatRunType(j)
                                        Case 0   'Forward run
                                            ' Forward run: both points are shifted by the rollout
                                            ' distance. When the shifted start, after any unit
                                            ' conversion, is still at or below the rollout
                                            ' distance, only the end is searched and datapoint
                                            ' stays 0, so the stat is the end value itself.
                                            ' Example: start 0, end 60 and rollout 10 give 10 and
                                            ' 70; since 10 <= 10, the result is the value at 70.
                                            measuredvalue = measuredvalue + rolloutdistance
                                            endmeas = endmeas + rolloutdistance
                                            If main.Config.DisplayUnitsIndex = 4 Then
                                                measuredvalue = XlateDistUnits(1, 4, measuredvalue)
                                                endmeas = XlateDistUnits(1, 4, endmeas)
                                            End If
                                            If measuredvalue <= rolloutdistance Then
                                                FindValueIncreasing(dataArray1, dataArray2, endmeas, 0, resp)
                                                If resp.valid = True Then
                                                    datapoint2 = resp.value
                                                    startingindex = resp.location
                                                Else
                                                    GoTo NextStat
                                                End If
                                            Else
                                                FindValueIncreasing(dataArray1, dataArray2, measuredvalue, 0, resp)
                                                If resp.valid = True Then
                                                    datapoint = resp.value
                                                    startingindex = resp.location
                                                Else
                                                    GoTo NextStat
                                                End If
                                                FindValueIncreasing(dataArray1, dataArray2, endmeas, startingindex, resp)
                                                If resp.valid = True Then
                                                    datapoint2 = resp.value
                                                Else
                                                    GoTo NextStat
                                                End If
                                            End If
                                            statvalue = datapoint2 - datapoint
                                            If main.Config.DisplayUnitsIndex = 3 Then
                                                statvalue = XlateSpeedUnits(3, 2, statvalue)
                                            ElseIf main.Config.DisplayUnitsIndex = 4 Then
                                                statvalue = XlateSpeedUnits(4, 1, statvalue)
                                            End If
                                        ' Reverse run: measurements count back from the final
                                        ' distance. endmeas becomes the last element of
                                        ' dataArray1, and the start point becomes that value minus
                                        ' the start measurement; for example, final 1000 and start
                                        ' 60 give 1000 and 940. The end is found by searching down
                                        ' from the last index, and the start by
                                        ' FindValueDecreasingDist from that point.
                                        Case 1   'Reverse run
                                            endmeas = dataArray1(dataArray1.Length - 1)
                                            measuredvalue = endmeas - measuredvalue
                                            If main.Config.DisplayUnitsIndex = 4 Then
                                                measuredvalue = XlateDistUnits(1, 4, measuredvalue)
                                                endmeas = XlateDistUnits(1, 4, endmeas)
                                            End If
                                            FindValueDecreasing(dataArray1, dataArray2, endmeas, dataArray1.Length - 1, resp)
                                            If resp.valid = True Then
                                                datapoint2 = resp.value
                                                startingindex = resp.location
                                            Else
                                                GoTo NextStat
                                            End If
                                            FindValueDecreasingDist(dataArray1, dataArray2, measuredvalue, startingindex, resp)
                                            If resp.valid = True Then
                                                datapoint = resp.value
                                            Else
                                                GoTo NextStat
                                            End If
                                            statvalue = datapoint2 - datapoint
                                            If main.Config.DisplayUnitsIndex = 3 Then
                                                statvalue = XlateSpeedUnits(3, 2, statvalue)
                                            ElseIf main.Config.DisplayUnitsIndex = 4 Then
                                                statvalue = XlateSpeedUnits(4, 1, statvalue)
                                            End If
                                    End Select
                                ' Types 4 and 5 search the time axis for the rollout-shifted times
                                ' and take the difference of the y values. For display units index
                                ' 3 or 4, type 4 results are converted as speed and type 5 results
                                ' as distance. Run type 6 leaves statvalue at 0.
                                Case 4, 5  'CalProfTime, CalProfDist
                                    Select Case StatsList.StatRunType(j)
                                        Case 0
                                            If main.TrialData(i).calcDataTypeIndex <> 0 And
                                                main.TrialData(i).calcDataTypeIndex <> 6 Then GoTo NextStat
                                            FindValueIncreasing(dataArray1, dataArray2, measuredvalue, 0, resp)
                                            If resp.valid = True Then
                                                datapoint = resp.value
                                                startingindex = resp.location
                                            Else
                                                GoTo NextStat
                                            End If
                                            FindValueIncreasing(dataArray1, dataArray2, endmeas, startingindex, resp)
                                            If resp.valid = True Then
                                                datapoint2 = resp.value
                                            Else
                                                GoTo NextStat
                                            End If
                                            statvalue = datapoint2 - datapoint
                                            If StatsList.StatType(j) = 4 Then
                                                If main.Config.DisplayUnitsIndex = 3 Then
                                                    statvalue = XlateSpeedUnits(3, 2, statvalue)
                                                ElseIf main.Config.DisplayUnitsIndex = 4 Then
                                                    statvalue = XlateSpeedUnits(4, 1, statvalue)
                                                End If
                                            ElseIf StatsList.StatType(j) = 5 Then
                                                If main.Config.DisplayUnitsIndex = 3 Then
                                                    statvalue = XlateDistUnits(3, 2, statvalue)
                                                ElseIf main.Config.DisplayUnitsIndex = 4 Then
                                                    statvalue = XlateDistUnits(4, 1, statvalue)
                                                End If
                                            End If
                                        ' Reverse run: searches down from the last index for the
                                        ' end time, then down from there for the start time, and
                                        ' subtracts the start value from the end value.
                                        Case 1
                                            If main.TrialData(i).calcDataTypeIndex <> 1 And
                                                main.TrialData(i).calcDataTypeIndex <> 6 Then GoTo NextStat
                                            FindValueDecreasing(dataArray1, dataArray2, endmeas, dataArray1.Length - 1, resp)
                                            If resp.valid = True Then
                                                datapoint2 = resp.value
                                                startingindex = resp.location
                                            Else
                                                GoTo NextStat
                                            End If
                                            FindValueDecreasing(dataArray1, dataArray2, measuredvalue, startingindex, resp)
                                            If resp.valid = True Then
                                                datapoint = resp.value
                                            Else
                                                GoTo NextStat
                                            End If
                                            statvalue = datapoint2 - datapoint
                                            If StatsList.StatType(j) = 4 Then
                                                If main.Config.DisplayUnitsIndex = 3 Then
                                                    statvalue = XlateSpeedUnits(3, 2, statvalue)
                                                ElseIf main.Config.DisplayUnitsIndex = 4 Then
                                                    statvalue = XlateSpeedUnits(4, 1, statvalue)
                                                End If
                                            ElseIf StatsList.StatType(j) = 5 Then
                                                If main.Config.DisplayUnitsIndex = 3 Then
                                                    statvalue = XlateDistUnits(3, 2, statvalue)
                                                ElseIf main.Config.DisplayUnitsIndex = 4 Then
                                                    statvalue = XlateDistUnits(4, 1, statvalue)
                                                End If
                                            End If
                                    End Select
                                ' Takes the time between the two distances (procTimeLine read at
                                ' procDist points) and puts it into the fixed expression below.
                                ' Non-positive durations are skipped, so the division never sees
                                ' zero or a negative. Example: 1.5 gives 66 / 1.5 = 44, times 3600
                                ' = 158400, divided by 5280 = 30.
                                Case 9  'Value v. Distance
                                    If main.Config.DisplayUnitsIndex = 4 Then
                                        measuredvalue = XlateDistUnits(1, 4, measuredvalue)
                                        endmeas = XlateDistUnits(1, 4, endmeas)
                                    End If
                                    FindValueIncreasing(dataArray1, dataArray2, measuredvalue, 0, resp)
                                    If resp.valid = True Then
                                        datapoint = resp.value
                                        startingindex = resp.location
                                    Else
                                        GoTo NextStat
                                    End If
                                    FindValueIncreasing(dataArray1, dataArray2, endmeas, startingindex, resp)
                                    If resp.valid = True Then
                                        datapoint2 = resp.value
                                    Else
                                        GoTo NextStat
                                    End If
                                    If datapoint2 - datapoint <= 0 Then GoTo NextStat
                                    statvalue = 66 / (datapoint2 - datapoint) * 3600 / 5280
                                ' Plain difference of the time values at the start and end
                                ' distances, with no unit conversion of the result.
                                Case 8  'Value v. Distance Integrate
                                    If main.Config.DisplayUnitsIndex = 4 Then
                                        measuredvalue = XlateDistUnits(1, 4, measuredvalue)
                                        endmeas = XlateDistUnits(1, 4, endmeas)
                                    End If
                                    FindValueIncreasing(dataArray1, dataArray2, measuredvalue, 0, resp)
                                    If resp.valid = True Then
                                        datapoint = resp.value
                                        startingindex = resp.location
                                    Else
                                        GoTo NextStat
                                    End If
                                    FindValueIncreasing(dataArray1, dataArray2, endmeas, startingindex, resp)
                                    If resp.valid = True Then
                                        datapoint2 = resp.value
                                    Else
                                        GoTo NextStat
                                    End If
                                    statvalue = datapoint2 - datapoint

                                ' Type 1 measurements were already shifted by the rollout distance
                                ' above for run types 0 and 6. The forward run searches upward
                                ' from index 0 and the reverse run down from the last index. Run
                                ' type 6 ends with statvalue 0.
                                Case 1  'RateParameter
                                    If main.Config.DisplayUnitsIndex = 4 Then
                                        measuredvalue = XlateDistUnits(1, 4, measuredvalue)
                                        endmeas = XlateDistUnits(1, 4, endmeas)
                                    End If
                                    Select Case StatsList.StatRunType(j)
                                        Case 0  'ForwardRun
                                            FindValueIncreasing(dataArray1, dataArray2, measuredvalue, 0, resp)
                                            If resp.valid = True Then
                                                datapoint = resp.value
                                                startingindex = resp.location
                                            Else
                                                GoTo NextStat
                                            End If
                                            FindValueIncreasing(dataArray1, dataArray2, endmeas, startingindex, resp)
                                            If resp.valid = True Then
                                                datapoint2 = resp.value
                                            Else
                                                GoTo NextStat
                                            End If
                                            statvalue = datapoint2 - datapoint
                                        Case 1 'ReverseRun
                                            FindValueDecreasing(dataArray1, dataArray2, endmeas, dataArray1.Length - 1, resp)
                                            If resp.valid = True Then
                                                datapoint2 = resp.value
                                                startingindex = resp.location
                                            Else
                                                GoTo NextStat
                                            End If
                                            FindValueDecreasing(dataArray1, dataArray2, measuredvalue, startingindex, resp)
                                            If resp.valid = True Then
                                                datapoint = resp.value
                                            Else
                                                GoTo NextStat
                                            End If
                                            statvalue = datapoint2 - datapoint
                                    End Select
                                ' Type 2 searches procData for the start and end measurements,
                                ' converted with XlateSpeedUnits for display units index 3 or 4,
                                ' and takes the difference of the times. A forward run whose start
                                ' is at or below the rollout distance measures from the rollout
                                ' end time instead: end time 5.2 and rolloutend 1.2 give 4.0. Run
                                ' type 6 ends with statvalue 0.
                                Case 2 'Rate Parameter w/FilterRun False
                                    If main.Config.DisplayUnitsIndex = 3 Then
                                        measuredvalue = XlateSpeedUnits(2, 3, measuredvalue)
                                        endmeas = XlateSpeedUnits(2, 3, endmeas)
                                    ElseIf main.Config.DisplayUnitsIndex = 4 Then
                                        measuredvalue = XlateSpeedUnits(1, 4, measuredvalue)
                                        endmeas = XlateSpeedUnits(1, 4, endmeas)
                                    End If
                                    Select Case StatsList.StatRunType(j)
                                        Case 0 'Forward run
                                            If measuredvalue <= rolloutdistance Then
                                                FindValueIncreasing(dataArray1, dataArray2, endmeas, 0, resp)
                                                If resp.valid = True Then
                                                    datapoint2 = resp.value
                                                    startingindex = resp.location
                                                Else
                                                    GoTo NextStat
                                                End If
                                                statvalue = datapoint2 - rolloutend
                                            Else
                                                FindValueIncreasing(dataArray1, dataArray2, measuredvalue, 0, resp)
                                                If resp.valid = True Then
                                                    datapoint = resp.value
                                                    startingindex = resp.location
                                                Else
                                                    GoTo NextStat
                                                End If
                                                FindValueIncreasing(dataArray1, dataArray2, endmeas, startingindex, resp)
                                                If resp.valid = True Then
                                                    datapoint2 = resp.value
                                                Else
                                                    GoTo NextStat
                                                End If
                                                statvalue = datapoint2 - datapoint
                                            End If
                                        Case 1  'Reverse run

                                            FindValueDecreasing(dataArray1, dataArray2, endmeas, dataArray1.Length - 1, resp)
                                            If resp.valid = True Then
                                                datapoint2 = resp.value
                                                startingindex = resp.location
                                            Else
                                                GoTo NextStat
                                            End If
                                            FindValueDecreasing(dataArray1, dataArray2, measuredvalue, startingindex, resp)
                                            If resp.valid = True Then
                                                datapoint = resp.value
                                            Else
                                                GoTo NextStat
                                            End If
                                            statvalue = datapoint2 - datapoint
                                    End Select
                                ' Type 3 searches procData, reads procDist and converts the result
                                ' back with XlateDistUnits for display units index 4. The reverse
                                ' run is handled explicitly, and every other run type, including 0
                                ' and 6, takes the forward path. At or below the rollout distance,
                                ' the result is the end distance minus rolloutdistance; for
                                ' example, 150 - 10 gives 140.
                                Case 3 'Rate Parameter w/Filter run True
                                    If main.Config.DisplayUnitsIndex = 3 Then
                                        measuredvalue = XlateSpeedUnits(2, 3, measuredvalue)
                                        endmeas = XlateSpeedUnits(2, 3, endmeas)
                                    ElseIf main.Config.DisplayUnitsIndex = 4 Then
                                        measuredvalue = XlateSpeedUnits(1, 4, measuredvalue)
                                        endmeas = XlateSpeedUnits(1, 4, endmeas)
                                    End If
                                    Select Case StatsList.StatRunType(j)
                                        Case 1 'Reverse run
                                            FindValueDecreasing(dataArray1, dataArray2, endmeas, dataArray1.Length - 1, resp)
                                            If resp.valid = True Then
                                                datapoint2 = resp.value
                                                startingindex = resp.location
                                            Else
                                                GoTo NextStat
                                            End If
                                            FindValueDecreasing(dataArray1, dataArray2, measuredvalue, startingindex, resp)
                                            If resp.valid = True Then
                                                datapoint = resp.value
                                            Else
                                                GoTo NextStat
                                            End If
                                            statvalue = datapoint2 - datapoint
                                            If main.Config.DisplayUnitsIndex = 4 Then
                                                statvalue = XlateDistUnits(4, 1, statvalue)
                                            End If
                                        Case Else
                                            If measuredvalue <= rolloutdistance Then
                                                FindValueIncreasing(dataArray1, dataArray2, endmeas, 0, resp)
                                                If resp.valid = True Then
                                                    datapoint2 = resp.value
                                                    startingindex = resp.location
                                                Else
                                                    GoTo NextStat
                                                End If
                                                statvalue = datapoint2 - rolloutdistance
                                                If main.Config.DisplayUnitsIndex = 4 Then
                                                    statvalue = XlateDistUnits(4, 1, statvalue)
                                                End If
                                            Else
                                                FindValueIncreasing(dataArray1, dataArray2, measuredvalue, 0, resp)
                                                If resp.valid = True Then
                                                    datapoint = resp.value
                                                    startingindex = resp.location
                                                Else
                                                    GoTo NextStat
                                                End If
                                                FindValueIncreasing(dataArray1, dataArray2, endmeas, startingindex, resp)
                                                If resp.valid = True Then
                                                    datapoint2 = resp.value
                                                Else
                                                    GoTo NextStat
                                                End If
                                                statvalue = datapoint2 - datapoint
                                                If main.Config.DisplayUnitsIndex = 4 Then
                                                    statvalue = XlateDistUnits(4, 1, statvalue)
                                                End If
                                            End If
                                    End Select
                                ' An unknown stat type is logged as a warning and shows "0.00",
                                ' since statvalue is still 0.
                                Case Else
                                    log.LogEvent("StatType Error in Statistics.CalculateStats", LogHandler.severity.WARNING_MESSAGE)
                                    Select Case StatsList.StatRunType(j)
                                        Case 0 'Forward run
                                        Case 1  'Reverse run
                                    End Select

                            End Select
                            ' Formats with two fixed decimals; for example, 3.14159 becomes
                            ' "3.14".
                            svstr = Format(statvalue, "F2")
                        End If
' Every path lands here, including skips, which write the empty svstr. Column layout puts trial i
' and stat j at row i, column statColBase + j; transposed layout puts them at row statRowBase + j,
' column i.
NextStat:
                        With DataGridView
                            If StatsList.ListFormatColumns = True Then
                                .Rows(i).Cells(statColBase + j).Value = svstr
                            Else
                                .Rows(statRowBase + j).Cells(i).Value = svstr
                            End If
                        End With
                    Next
                Next
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Function

    ''' <summary>
    ''' Searches array1, read as ascending, from startidx for compareval and returns the matching
    ''' array2 value in resp. The scan stops either on an exact match, which is returned directly,
    ''' or when the next element exceeds compareval, in which case the value is interpolated between
    ''' that index and the next. resp.location gets the stopping index so that a second search can
    ''' continue from it. If the scan passes the last pair, resp.valid stays False and the function
    ''' returns False.
    ''' </summary>
    Private Function FindValueIncreasing(ByRef array1() As Single, ByRef array2() As Single, compareval As Single, startidx As Integer,
        ByRef resp As FindValueResponseDatum) As Boolean

        FindValueIncreasing = False

        Dim responseindex As Integer
        Dim datapoint2 As Single = 0
        Dim match2 As Boolean = False

        resp.valid = False
        Try
            ' If compareval lies below array1(startidx + 1), the loop stops at startidx at once,
            ' so a value under the first point is extrapolated from the first pair rather than
            ' rejected. Example: array1 0, 10, 20, 30 searched from index 0 for 15 stops at index
            ' 1, bracketing 10 and 20.
            For responseindex = startidx To array1.Length - 2
                If array1(responseindex) = compareval Then
                    datapoint2 = array2(responseindex)
                    resp.value = datapoint2
                    match2 = True
                    resp.valid = True
                    Exit For
                End If
                If array1(responseindex + 1) > compareval Then
                    Exit For
                End If
            Next
            ' When no break occurs, the For variable ends at Length - 1, one past the last index
            ' tested, which marks the value as beyond the data.
            If responseindex > array1.Length - 2 Then Exit Function
            If match2 = False Then
                ' Uses linear interpolation for type 1, at index 0, or within the last three
                ' positions, where the points the other methods need do not exist. Type 2 fits a
                ' quadratic through index - 1, index and index + 1. Any other type passes five
                ' points, index - 1 to index + 3, to DifferencesInterpolate, and the guards keep
                ' those indexes inside the array.
                If main.Config.FilterProfile.statInterpolationTypeIndex = 1 Or responseindex < 1 Or responseindex > array1.Length - 4 Then
                    datapoint2 = myMath.CalcLinearInterp(array2(responseindex), array2(responseindex + 1),
                                        array1(responseindex), array1(responseindex + 1), compareval)
                ElseIf main.Config.FilterProfile.statInterpolationTypeIndex = 2 Then
                    datapoint2 = myMath.CalcQuadInterp(array2(responseindex - 1), array2(responseindex),
                                        array2(responseindex + 1), array1(responseindex - 1), array1(responseindex),
                                        array1(responseindex + 1), compareval)

                Else
                    Const recordstedp As Integer = 4
                    Dim knownx(recordstedp) As Single
                    Dim knowny(recordstedp) As Single
                    For n = 0 To recordstedp
                        knownx(n) = array1(responseindex - 1 + n)
                        knowny(n) = array2(responseindex - 1 + n)
                    Next
                    datapoint2 = myMath.DifferencesInterpolate(compareval, knownx, knowny)

                End If
                resp.value = datapoint2
                resp.valid = True
            End If
            ' location is set for both exact and interpolated results.
            resp.location = responseindex
            FindValueIncreasing = True
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Function

    ''' <summary>
    ''' Mirror of FindValueIncreasing that scans from startidx down to index 1 and interpolates
    ''' between the stopping index and the one below it. It stops on an exact match or as soon as
    ''' the element below exceeds compareval: with array1 50, 40, 30, 20, 10, start 4 and compareval
    ''' 25, it stops at index 3, bracketing 20 and 30. Running past index 1 leaves the index at 0,
    ''' and the search reports no result.
    ''' </summary>
    Private Function FindValueDecreasing(ByRef array1() As Single, ByRef array2() As Single, compareval As Single, startidx As Integer,
        ByRef resp As FindValueResponseDatum) As Boolean

        FindValueDecreasing = False

        Dim responseindex As Integer
        Dim datapoint2 As Single = 0
        Dim match2 As Boolean = False
        resp.valid = False
        Try
            For responseindex = startidx To 1 Step -1
                If array1(responseindex) = compareval Then
                    datapoint2 = array2(responseindex)
                    resp.value = datapoint2
                    match2 = True
                    resp.valid = True
                    Exit For
                End If
                If array1(responseindex - 1) > compareval Then
                    Exit For
                End If
            Next
            If responseindex < 1 Then Exit Function
            If match2 = False Then
                ' Uses linear interpolation for type 1, for indexes below 3, or at the last index,
                ' where the neighbour above or the three below are missing. Type 2 uses index + 1
                ' down to index - 1, and the five-point case uses index + 1 down to index - 3.
                If main.Config.FilterProfile.statInterpolationTypeIndex = 1 Or responseindex < 3 Or responseindex > array1.Length - 2 Then
                    datapoint2 = myMath.CalcLinearInterp(array2(responseindex), array2(responseindex - 1),
                                        array1(responseindex), array1(responseindex - 1), compareval)
                ElseIf main.Config.FilterProfile.statInterpolationTypeIndex = 2 Then
                    datapoint2 = myMath.CalcQuadInterp(array2(responseindex + 1), array2(responseindex),
                                        array2(responseindex - 1), array1(responseindex + 1), array1(responseindex),
                                        array1(responseindex - 1), compareval)
                Else
                    Const recordstedp As Integer = 4
                    Dim knownx(recordstedp) As Single
                    Dim knowny(recordstedp) As Single
                    For n = 0 To recordstedp
                        knownx(n) = array1(responseindex + 1 - n)
                        knowny(n) = array2(responseindex + 1 - n)
                    Next
                    datapoint2 = myMath.DifferencesInterpolate(compareval, knownx, knowny)

                End If
                resp.value = datapoint2
                resp.valid = True
            End If
            resp.location = responseindex
            FindValueDecreasing = True
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Function

    ''' <summary>
    ''' Same as FindValueDecreasing except for the stop test, which fires when the element below is
    ''' smaller than compareval. Walking down an ascending array, it stops at the first pair that
    ''' brackets the value: array1 0, 10, 20, 30, 40 searched from index 4 for 25 stops at index 3,
    ''' between 30 and 20. It is used for the reverse-run start point of types 0 and 11.
    ''' </summary>
    Private Function FindValueDecreasingDist(ByRef array1() As Single, ByRef array2() As Single, compareval As Single, startidx As Integer,
       ByRef resp As FindValueResponseDatum) As Boolean

        FindValueDecreasingDist = False

        Dim responseindex As Integer
        Dim datapoint2 As Single = 0
        Dim match2 As Boolean = False
        resp.valid = False
        Try
            For responseindex = startidx To 1 Step -1
                If array1(responseindex) = compareval Then
                    datapoint2 = array2(responseindex)
                    resp.value = datapoint2
                    match2 = True
                    resp.valid = True
                    Exit For
                End If
                If array1(responseindex - 1) < compareval Then
                    Exit For
                End If
            Next
            If responseindex < 1 Then Exit Function
            If match2 = False Then
                ' Same interpolation choice and index guards as FindValueDecreasing.
                If main.Config.FilterProfile.statInterpolationTypeIndex = 1 Or responseindex < 3 Or responseindex > array1.Length - 2 Then
                    datapoint2 = myMath.CalcLinearInterp(array2(responseindex), array2(responseindex - 1),
                                        array1(responseindex), array1(responseindex - 1), compareval)
                ElseIf main.Config.FilterProfile.statInterpolationTypeIndex = 2 Then
                    datapoint2 = myMath.CalcQuadInterp(array2(responseindex + 1), array2(responseindex),
                                        array2(responseindex - 1), array1(responseindex + 1), array1(responseindex),
                                        array1(responseindex - 1), compareval)

                Else
                    Const recordstedp As Integer = 4
                    Dim knownx(recordstedp) As Single
                    Dim knowny(recordstedp) As Single
                    For n = 0 To recordstedp
                        knownx(n) = array1(responseindex + 1 - n)
                        knowny(n) = array2(responseindex + 1 - n)
                    Next
                    datapoint2 = myMath.DifferencesInterpolate(compareval, knownx, knowny)

                End If
                resp.value = datapoint2
                resp.valid = True
            End If
            resp.location = responseindex
            FindValueDecreasingDist = True
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the time at which the trial's procDist reaches rolloutdistance, interpolated from
    ''' procTimeLine with the same method choice as FindValueIncreasing. An exact sample match
    ''' returns that sample's time directly. 9999 means not found: either the distance lies beyond
    ''' the last pair of samples or an exception occurred.
    ''' </summary>
    Private Function FindRolloutTime(trialindex As Integer, rolloutdistance As Single) As Single
        FindRolloutTime = 9999

        Dim validsearch As Boolean
        Dim i As Integer
        Dim tindex As Integer = trialindex

        Try
            For i = 0 To main.TrialData(tindex).procDist.Length - 2
                If main.TrialData(tindex).procDist(i) = rolloutdistance Then
                    FindRolloutTime = main.TrialData(tindex).procTimeLine(i)
                    validsearch = True
                    Exit For
                End If
                If main.TrialData(tindex).procDist(i + 1) > rolloutdistance Then
                    Exit For
                End If
            Next
            ' After an unbroken loop, i equals Length - 1, so the 9999 result stands; an exact
            ' match also exits here with its time already set.
            If validsearch Or i = main.TrialData(tindex).procDist.Length - 1 Then Exit Function
            ' Linear at index 0 or within the last three positions, quadratic for type 2, and
            ' otherwise five points from i - 1 to i + 3.
            If main.Config.FilterProfile.statInterpolationTypeIndex = 1 Or i < 1 Or i > main.TrialData(tindex).procDist.Length - 4 Then
                FindRolloutTime = myMath.CalcLinearInterp(main.TrialData(tindex).procTimeLine(i), main.TrialData(tindex).procTimeLine(i + 1),
                                    main.TrialData(tindex).procDist(i), main.TrialData(tindex).procDist(i + 1), rolloutdistance)
            ElseIf main.Config.FilterProfile.statInterpolationTypeIndex = 2 Then
                FindRolloutTime = myMath.CalcQuadInterp(main.TrialData(tindex).procTimeLine(i - 1), main.TrialData(tindex).procTimeLine(i),
                                    main.TrialData(tindex).procTimeLine(i + 1), main.TrialData(tindex).procDist(i - 1), main.TrialData(tindex).procDist(i),
                                    main.TrialData(tindex).procDist(i + 1), rolloutdistance)

            Else
                Const recordstedp As Integer = 4
                Dim knownx(recordstedp) As Single
                Dim knowny(recordstedp) As Single
                For n = 0 To recordstedp
                    knownx(n) = main.TrialData(tindex).procDist(i - 1 + n)
                    knowny(n) = main.TrialData(tindex).procTimeLine(i - 1 + n)
                Next
                FindRolloutTime = myMath.DifferencesInterpolate(rolloutdistance, knownx, knowny)

            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Function

    ''' <summary>
    ''' Shows or hides one stat in place, using the same statColBase or statRowBase offset as
    ''' UpdateGrid. It therefore relies on a grid built for the current layout and stat count.
    ''' </summary>
    Friend Sub UpdateColumnView(statindex As Integer, enabled As Boolean)
        Try
            With DataGridView
                If StatsList.ListFormatColumns = True Then
                    If enabled = True Then
                        .Columns(statColBase + statindex).Visible = True
                    Else
                        .Columns(statColBase + statindex).Visible = False
                    End If
                Else
                    If enabled = True Then
                        .Rows(statRowBase + statindex).Visible = True
                    Else
                        .Rows(statRowBase + statindex).Visible = False
                    End If
                End If
            End With
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' In column layout, copies the trial's reference text from the main Trials grid into column 0;
    ''' UpdateDataGridSelection applies the selection itself. Transposed layout makes no change
    ''' here.
    ''' </summary>
    Friend Sub SelectTrial(trialindex As Integer, value As Boolean)

        Try
            If StatsList.ListFormatColumns = True Then
                With DataGridView
                    Dim referencestr As String = main.Trials.DataGridView.Rows(trialindex).Cells(0).Value.ToString
                    .Rows(trialindex).Cells(0).Value = referencestr
                End With
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes every reference cell from the main Trials grid, then reapplies the selection. The
    ''' stats grid must have at least as many rows as that grid; otherwise the first missing row
    ''' throws, the exception is logged, and the remaining rows and the selection update are
    ''' skipped.
    ''' </summary>
    Friend Sub ActivateTrial(trialindex As Integer)

        Try
            If StatsList.ListFormatColumns = True Then
                Dim referencestr As String
                With DataGridView
                    For i = 0 To main.Trials.DataGridView.Rows.Count - 1
                        referencestr = main.Trials.DataGridView.Rows(i).Cells(0).Value.ToString
                        .Rows(i).Cells(0).Value = referencestr
                    Next
                End With
            End If
            UpdateDataGridSelection()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' A trial counts as selected when the last character of its reference text in the main Trials
    ''' grid is "+". Column layout selects whole rows and transposed layout whole columns, with the
    ''' selection mode set to match before any row or column is selected. An empty reference text
    ''' throws on the lookup at index -1; the exception is logged and ends the loop.
    ''' </summary>
    Friend Sub UpdateDataGridSelection()

        Try
            If StatsList.ListFormatColumns = True Then
                DataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                For i = 0 To main.Trials.DataGridView.Rows.Count - 1
                    ' Converting the cell's String value to Char() yields its characters, so the
                    ' last one can be tested.
                    Dim strarray() As Char = CType(main.Trials.DataGridView.Rows(i).Cells(0).Value, Char())
                    If CStr(strarray(strarray.Length - 1)) = "+" Then
                        DataGridView.Rows(i).Selected = True
                    Else
                        DataGridView.Rows(i).Selected = False
                    End If
                Next
            Else
                DataGridView.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                For i = 0 To main.Trials.DataGridView.Rows.Count - 1
                    Dim strarray() As Char = CType(main.Trials.DataGridView.Rows(i).Cells(0).Value, Char())
                    If CStr(strarray(strarray.Length - 1)) = "+" Then
                        DataGridView.Columns(i).Selected = True
                    Else
                        DataGridView.Columns(i).Selected = False
                    End If
                Next
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Turns a click into a one-trial selection for main: the row index in column layout, the
    ''' column index in transposed layout. A header click passes -1, the index DataGridView reports
    ''' for headers.
    ''' </summary>
    Private Sub DataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView.CellClick

        Try
            Dim trials(0) As Integer
            trials(0) = e.RowIndex
            If StatsList.ListFormatColumns = True Then
                trials(0) = e.RowIndex
            Else
                trials(0) = e.ColumnIndex
            End If
            main.SelectTrial(trials)
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Forwards a multi-trial selection after a left-button release, collecting selected row
    ''' indexes in column layout or selected column indexes in transposed layout. A selection of
    ''' fewer than two is left to CellClick, which has already reported a single trial.
    ''' </summary>
    Private Sub DataGridView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView.MouseUp

        Try
            If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
            Dim trialcount As Integer = 0
            ' Starts as an empty array and grows by one entry per selected item with ReDim
            ' Preserve.
            Dim trials(-1) As Integer
            With DataGridView
                If StatsList.ListFormatColumns = True Then
                    For Each rw As DataGridViewRow In .SelectedRows
                        trialcount += 1
                        ReDim Preserve trials(trialcount - 1)
                        trials(trialcount - 1) = rw.Index
                    Next
                Else
                    For Each col As DataGridViewColumn In .SelectedColumns
                        trialcount += 1
                        ReDim Preserve trials(trialcount - 1)
                        trials(trialcount - 1) = col.Index
                    Next
                End If
            End With
            If trialcount < 2 Then Exit Sub
            main.SelectTrial(trials)
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Any double-click in the grid switches main into graph editing, whatever cell was hit.
    ''' </summary>
    Private Sub DataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView.CellDoubleClick
        Try
            main.EditGraphMode()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deleting trials refreshes the whole table rather than removing rows one by one.
    ''' </summary>
    Friend Sub DeleteSelectedFromMemory()
        Try
            UpdateStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes one trial's row from the stats grid. For a middle trial, each row from trialindex to
    ''' the second-to-last gets its reference label rebuilt as its first character, the row index
    ''' and its last character, so "x 5 +" in row 2 becomes "x 2 +". The last row is then removed,
    ''' and the other cells are not moved. trialindex is compared as an Object, so it is converted
    ''' at run time.
    ''' </summary>
    Friend Sub DeleteTrialFromMemory(trialindex As Object)

        Try
            With DataGridView
                Dim refstr1, refstr2 As Char
                Dim row As DataGridViewRow
                If trialindex = .Rows.Count - 1 Then
                    row = .Rows(trialindex)
                    .Rows.Remove(row)
                Else
                    For i As Integer = trialindex To .Rows.Count - 2
                        row = .Rows(i)
                        row = .Rows(i + 1)
                        Dim refchararray() As Char = CType(.Rows(i).Cells(0).Value.ToString, Char())
                        refstr1 = refchararray(0)
                        refstr2 = refchararray(refchararray.Length - 1)
                        .Rows(i).Cells(0).Value = refstr1 & " " & i & " " & refstr2
                    Next
                    row = .Rows(.Rows.Count - 1)
                    .Rows.Remove(row)
                End If
            End With
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the trial's file name into column 1, the Trial Name column in column layout;
    ''' exceptions are discarded without logging.
    ''' </summary>
    Friend Sub UpdateTrialName(trialindex As Integer)

        Try
            DataGridView.Rows(trialindex).Cells(1).Value = main.TrialData(trialindex).fileName
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Printing is handed to main, and any exception is discarded without logging.
    ''' </summary>
    Private Sub PrintStatsMenuItem_Click(sender As Object, e As EventArgs) Handles PrintStatsMenuItem.Click

        Try
            main.PrintStatistics()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TransposeMenuItem_Click(sender As Object, e As EventArgs) Handles TransposeMenuItem.Click
        Try
            TransposeStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Switches between one row per trial and one column per trial, stored in
    ''' StatsList.ListFormatColumns, and sets the selection mode to match. It then sets statChanged
    ''' and rebuilds and recalculates the table.
    ''' </summary>
    Friend Sub TransposeStats()

        Try
            If StatsList.ListFormatColumns = True Then
                StatsList.ListFormatColumns = False
                DataGridView.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
            Else
                StatsList.ListFormatColumns = True
                DataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End If
            statChanged = True
            UpdateStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' UpdateGrid must run before CalculateStats, because the calculation writes into cells that
    ''' exist only after the grid is rebuilt for the current list and trials.
    ''' </summary>
    Friend Sub UpdateStats()

        Try
            UpdateGrid()
            CalculateStats()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the stat at index by shifting every later entry of each parallel array down one
    ''' place, then shrinking all arrays by one. Example: with five stats, deleting index 1 moves
    ''' entries 2 to 4 to 1 to 3, and the arrays end with length 4. The grid is not refreshed here.
    ''' </summary>
    Friend Sub DeleteStat(index As Integer)

        Try
            If index <> StatsList.StatName.Length - 1 Then
                For i = index To StatsList.StatName.Length - 2
                    StatsList.StatSelected(i) = StatsList.StatSelected(i + 1)
                    StatsList.StatName(i) = StatsList.StatName(i + 1)
                    StatsList.StatHeader1Text(i) = StatsList.StatHeader1Text(i + 1)
                    StatsList.StatHeader2Text(i) = StatsList.StatHeader2Text(i + 1)
                    StatsList.StatChecked(i) = StatsList.StatChecked(i + 1)
                    StatsList.StatType(i) = StatsList.StatType(i + 1)
                    StatsList.StatRunType(i) = StatsList.StatRunType(i + 1)
                    StatsList.StatStartMeas(i) = StatsList.StatStartMeas(i + 1)
                    StatsList.StatEndMeas(i) = StatsList.StatEndMeas(i + 1)
                    StatsList.StatMeasUnits(i) = StatsList.StatMeasUnits(i + 1)
                    StatsList.StatValue(i) = StatsList.StatValue(i + 1)
                Next i
            End If
            ' StatName is shrunk last because every other ReDim takes its new bound from
            ' StatName.Length; shrinking it first would cut the other arrays one entry too short.
            ReDim Preserve StatsList.StatSelected(StatsList.StatName.Length - 2)
            ReDim Preserve StatsList.StatHeader1Text(StatsList.StatName.Length - 2)
            ReDim Preserve StatsList.StatHeader2Text(StatsList.StatName.Length - 2)
            ReDim Preserve StatsList.StatChecked(StatsList.StatName.Length - 2)
            ReDim Preserve StatsList.StatType(StatsList.StatName.Length - 2)
            ReDim Preserve StatsList.StatRunType(StatsList.StatName.Length - 2)
            ReDim Preserve StatsList.StatStartMeas(StatsList.StatName.Length - 2)
            ReDim Preserve StatsList.StatEndMeas(StatsList.StatName.Length - 2)
            ReDim Preserve StatsList.StatMeasUnits(StatsList.StatName.Length - 2)
            ReDim Preserve StatsList.StatValue(StatsList.StatName.Length - 2)
            ReDim Preserve StatsList.StatName(StatsList.StatName.Length - 2)
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens a slot at index by growing every parallel array by one and shifting the entries from
    ''' index upward. The new slot copies the fields of the entry before it, with Header1Text
    ''' cleared. Example: A, B, C with index 1 gives A, A', B, C, where A' has a blank header. An
    ''' index equal to the old count appends a slot with default values. The loop reads element i -
    ''' 1 down to i = index, so an index inside the list must be at least 1.
    ''' </summary>
    Friend Sub InsertStat(index As Integer)

        Try
            ' top is the old count, which is also the new last index after growing.
            Dim top As Integer = StatsList.StatName.Length
            ReDim Preserve StatsList.StatSelected(top)
            ReDim Preserve StatsList.StatHeader1Text(top)
            ReDim Preserve StatsList.StatHeader2Text(top)
            ReDim Preserve StatsList.StatChecked(top)
            ReDim Preserve StatsList.StatType(top)
            ReDim Preserve StatsList.StatRunType(top)
            ReDim Preserve StatsList.StatStartMeas(top)
            ReDim Preserve StatsList.StatEndMeas(top)
            ReDim Preserve StatsList.StatMeasUnits(top)
            ReDim Preserve StatsList.StatValue(top)
            ReDim Preserve StatsList.StatName(top)
            StatsList.StatHeader1Text(top) = ""
            If index <> top Then
                For i = StatsList.StatName.Length - 1 To index Step -1
                    StatsList.StatSelected(i) = StatsList.StatSelected(i - 1)
                    StatsList.StatName(i) = StatsList.StatName(i - 1)
                    StatsList.StatHeader1Text(i) = StatsList.StatHeader1Text(i - 1)
                    StatsList.StatHeader2Text(i) = StatsList.StatHeader2Text(i - 1)
                    StatsList.StatChecked(i) = StatsList.StatChecked(i - 1)
                    StatsList.StatType(i) = StatsList.StatType(i - 1)
                    StatsList.StatRunType(i) = StatsList.StatRunType(i - 1)
                    StatsList.StatStartMeas(i) = StatsList.StatStartMeas(i - 1)
                    StatsList.StatEndMeas(i) = StatsList.StatEndMeas(i - 1)
                    StatsList.StatMeasUnits(i) = StatsList.StatMeasUnits(i - 1)
                    StatsList.StatValue(i) = StatsList.StatValue(i - 1)
                Next i
                StatsList.StatHeader1Text(index) = ""
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub LoadListMenuItem_Click(sender As Object, e As EventArgs) Handles LoadListMenuItem.Click

        Try
            LoadStatsList()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Reuses the setup form when it exists and is not disposed, creates one otherwise, and lets it
    ''' handle the loading.
    ''' </summary>
    Friend Sub LoadStatsList()

        Try
            If StatsSetup Is Nothing Then
                StatsSetup = New StatisticsSetupForm(main, Me)
            ElseIf StatsSetup.IsDisposed Then
                StatsSetup = New StatisticsSetupForm(main, Me)
            End If
            StatsSetup.LoadList()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub SaveListMenuItem_Click(sender As Object, e As EventArgs) Handles SaveListMenuItem.Click

        Try
            SaveStatsList()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same lazy creation as LoadStatsList, then hands saving to the setup form's SaveList
    ''' with False.
    ''' </summary>
    Friend Sub SaveStatsList()

        Try
            If StatsSetup Is Nothing Then
                StatsSetup = New StatisticsSetupForm(main, Me)
            ElseIf StatsSetup.IsDisposed Then
                StatsSetup = New StatisticsSetupForm(main, Me)
            End If
            StatsSetup.SaveList(False)

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

End Class
