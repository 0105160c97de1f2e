' Lets the user edit a working copy of one trial from main.TrialData on a ProEssentials chart,
' then either copy it back or discard it. Subset 0 plots the full processed series and subset 1
' plots the trimmed series, with each point drawn as a dot when included and a cross when
' excluded. Points are toggled by clicking them, or by drawing a zoom box in point-select mode and
' applying Include or Exclude to every point inside it. Each change reruns math.ProcessTrialData,
' sets trialChanged and redraws through PopulateGraph. Holding Alt switches to point-select mode
' until the key is released.
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports Gigasoft.ProEssentials.EventArg

Partial Public Class TrialGraphEditForm
    Private main As Main
    Private log As LogHandler
    Private config As SetupConfig
    ''' <summary>
    ''' Working copy made in Load; main.TrialData(tidx) is written only by SaveTrial when OK is
    ''' pressed.
    ''' </summary>
    Private trial As TrialDatum
    Private tidx As Integer
    Private math As MathClass
    ''' <summary>
    ''' Read by OKButton_Click to choose between saving with DialogResult.OK and closing with
    ''' DialogResult.Ignore.
    ''' </summary>
    Private trialChanged As Boolean = False
    ''' <summary>
    ''' True means zooms behave normally; False makes Graph_PeZoomIn draw a selection box used by
    ''' the include and exclude actions.
    ''' </summary>
    Private ZoomSelectionMode As Boolean = True
    ''' <summary>
    ''' Subset indices on the chart: subset 0 holds the full processed data, subset 1 the trimmed
    ''' data whose point types carry the include and exclude marks.
    ''' </summary>
    Private DataSubset As Integer = 0
    Private InclSubset As Integer = 1
    ''' <summary>
    ''' Example: table X at 200 px in a graph spanning 100 to 600 px gives tableX = 0.2.
    ''' </summary>
    Friend tableX, tableY As Single  'fraction of graph viewport to place legend table

    Friend Sub New(ByRef main As Main, trialindex As Integer)
        Me.main = main
        ' log and config are taken from main, so main must be fully constructed before this form
        ' is created.
        Me.log = main.log
        Me.config = main.Config
        Me.tidx = trialindex
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'set help file and associations
        HelpProvider1.HelpNamespace = appFilePath & helpFileName
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
        HelpProvider1.SetHelpKeyword(Me, helpTrialGraphEditForm)
    End Sub

    ''' <summary>
    ''' Keys.Menu is the Alt key; pressing it enters point-select mode temporarily without touching
    ''' the mode buttons' colours.
    ''' </summary>
    Private Sub TrialGraphEditForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            If e.KeyCode = Keys.Menu Then
                e.SuppressKeyPress = True   'needed to keep from showing menu
                ZoomSelectionMode = False
                ' With ZoomInterfaceOnly on, dragging a box raises PeZoomIn, where the false
                ' ZoomSelectionMode turns the box into a point selection.
                Graph.PeUserInterface.Allow.ZoomInterfaceOnly = ZoomInterfaceOnly.Yes
                IncludePointsButton.Enabled = True
                ExcludePointsButton.Enabled = True
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Releasing Alt returns to zoom mode and hides the selection box, so the include and exclude
    ''' actions stop applying until a new box is drawn.
    ''' </summary>
    Private Sub TrialGraphEditForm_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try
            If e.KeyCode = Keys.Menu Then
                e.SuppressKeyPress = True 'needed to keep from showing menu
                Graph.PeAnnotation.Show = False
                Graph.PeUserInterface.Allow.ZoomInterfaceOnly = ZoomInterfaceOnly.No
                ZoomSelectionMode = True
                Graph.PeAnnotation.Show = False
                Graph.Refresh()
                ' The buttons are disabled again only when the mode buttons show zoom mode; if
                ' point-select mode was chosen with its button, they stay enabled.
                If PointSelectModeButton.BackColor = SystemColors.ControlLight Then
                    IncludePointsButton.Enabled = False
                    ExcludePointsButton.Enabled = False
                End If

            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub TrialGraphEditForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'setup graph
            For iter = 0 To DataTypeNames.Length - 1
                DataTypeComboBox.Items.Add(DataTypeNames(iter))
            Next
            For iter = 0 To DataFilterNames.Length - 1
                FilterTypeComboBox.Items.Add(DataFilterNames(iter))
            Next
            'reload the trial so it can be restored if needed
            trial = New TrialDatum(main)
            trial.CopyTrialData(main.TrialData(tidx), trial)
            InitGraph()
            Text = "EDITING  " & trial.fileName
            math = New MathClass(main)
            PopulateTrialEdit()
            ' A trial opened here for the first time is fully processed once and marked changed,
            ' so pressing OK saves it even if the user makes no further edits.
            If Not trial.trialEdited Then
                math.ProcessTrialData(trial, False, False, False, False, False, False, False)
                trialChanged = True
                trial.trialEdited = True
            End If
            PopulateGraph()
            ZoomSelectModeButton.BackColor = SystemColors.ControlDark 'set as default mode
            IncludePointsButton.Enabled = False
            ExcludePointsButton.Enabled = False

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the chart and sets up two subsets of one null point each as a placeholder until
    ''' PopulateGraph loads real data. It then applies the menu, axis label, hot spot and annotation
    ''' table settings, and the styling for the two subsets.
    ''' </summary>
    Private Sub InitGraph()
        Try
            'initialize for new graph
            Graph.PeFunction.Reset()
            Graph.PeFunction.Reinitialize()
            Graph.PeConfigure.PrepareImages = True
            Graph.PeData.NullDataValue = graphNullData
            Graph.PeData.NullDataValueX = graphNullData
            Graph.PeGrid.Style = GridStyle.Thin
            Graph.PeData.Precision = CType(2, DataPrecision)
            Graph.PeData.SubsetByPoint = True
            Graph.PeData.Subsets = 2
            Graph.PeData.Points = 1
            ' Both subsets start with graphNullData so nothing is drawn before PopulateGraph runs.
            Graph.PeData.X(0, 0) = graphNullData
            Graph.PeData.Y(0, 0) = graphNullData
            Graph.PeData.X(1, 0) = graphNullData
            Graph.PeData.Y(1, 0) = graphNullData
            Graph.PeGrid.Configure.ManualScaleControlY = ManualScaleControl.Min
            Graph.PeGrid.Configure.ManualScaleControlX = ManualScaleControl.Min
            Graph.PeGrid.Configure.ManualMaxY = 1
            Graph.PeGrid.Configure.ManualMinY = 0
            Graph.PeGrid.Configure.ManualMaxX = 1
            Graph.PeGrid.Configure.ManualMinX = 0
            Graph.PeString.MainTitle = ""
            Graph.PeString.SubTitle = ""

            Graph.PeFont.Label.Bold = True

            InitGraphMenu()
            SetAxisLabels()
            InitGraphHotSpots()
            'init the annotation table
            BuildAnnotationTable()
            Graph.PeLegend.Show = False
            'initialize the data plotting
            'this shows the total data which includes points to be excluded                  
            Graph.PePlot.SubsetLineTypes(DataSubset) = LineType.ThinSolid
            Graph.PeColor.SubsetColors(DataSubset) = Color.Blue
            Graph.PePlot.SubsetPointTypes(DataSubset) = PointType.Dot
            Graph.PePlot.Methods(DataSubset) = CType(0, SGraphPlottingMethods)
            'this shows the data points to be included        
            Graph.PePlot.SubsetForPointTypes(0) = 1
            Graph.PePlot.SubsetLineTypes(InclSubset) = LineType.MediumSolid
            Graph.PeColor.SubsetColors(InclSubset) = Color.Black
            Graph.PePlot.SubsetPointTypes(InclSubset) = PointType.Dot
            Graph.PePlot.Methods(InclSubset) = CType(2, SGraphPlottingMethods)
            Graph.PePlot.Option.MinimumPointSize = CType(1, MinimumPointSize)
            Graph.PePlot.PointSize = PointSize.Large
            Graph.PeConfigure.RenderEngine = CType(2, RenderEngine)
            Graph.PeGrid.LineControl = GridLineControl.Both
            Graph.PeGrid.Style = GridStyle.Thin
            ' Zooming stays enabled in both modes; in point-select mode the zoom rectangle doubles
            ' as the selection area.
            Graph.PeUserInterface.Allow.Zooming = AllowZooming.HorzAndVert
            Graph.PeUserInterface.Allow.ZoomStyle = CType(0, ZoomStyle)
            Graph.PeFont.Fixed = True 'True = Pro-Essentials will NOT change font size 
            Graph.PeColor.BitmapGradientMode = False 'turn off gradient mode so graph background is solid 
            Graph.PeConfigure.TextShadows = CType(0, TextShadows)
            Graph.PeConfigure.BorderTypes = TABorder.SingleLine
            Graph.PeFont.MainTitle.Bold = True
            Graph.PePlot.Option.LineShadows = False
            Graph.PeFont.FontSize = FontSize.Medium
            Graph.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
            Graph.PeUserInterface.Scrollbar.ScrollingVertZoom = True
            Graph.PeSpecial.DpiX = 600 'increase dpi
            Graph.PeSpecial.DpiY = 600
            Graph.PeConfigure.AntiAliasGraphics = True
            Graph.PeConfigure.AntiAliasText = True

            ' Applies all the property changes above in one rebuild of the chart image.
            Graph.PeFunction.ReinitializeResetImage()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides these built-in menu entries and dialog pages, so the plot method, legend, gridlines
    ''' and styling set in InitGraph cannot be changed from the chart's own menu.
    ''' </summary>
    Private Sub InitGraphMenu()
        Try
            'init the graph menu
            Graph.PeUserInterface.Allow.FocalRect = False
            Graph.PeUserInterface.Menu.PlotMethod = MenuControl.Hide
            Graph.PeUserInterface.Menu.FontSize = MenuControl.Hide
            Graph.PeUserInterface.Menu.Maximize = MenuControl.Hide
            Graph.PeUserInterface.Menu.DataPrecision = MenuControl.Hide
            Graph.PeUserInterface.Menu.DataShadow = MenuControl.Hide
            Graph.PeUserInterface.Menu.LegendLocation = MenuControl.Hide
            Graph.PeUserInterface.Menu.MaxDataPrecision = 3
            Graph.PeUserInterface.Menu.QuickStyle = MenuControl.Hide
            Graph.PeUserInterface.Menu.ShowLegend = MenuControl.Hide
            Graph.PeUserInterface.Menu.ViewingStyle = MenuControl.Hide
            Graph.PeUserInterface.Menu.MarkDataPoints = MenuControl.Hide
            Graph.PeUserInterface.Menu.GridLine = MenuControl.Hide
            Graph.PeUserInterface.Menu.IncludeDataLabels = MenuControl.Hide
            Graph.PeUserInterface.Menu.BorderType = MenuControl.Hide

            'init the graph dialog
            Graph.PeUserInterface.Dialog.Page1 = False
            Graph.PeUserInterface.Dialog.Page2 = False
            Graph.PeUserInterface.Dialog.Subsets = False
            Graph.PeUserInterface.Dialog.Style = False
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub InitGraphHotSpots()
        Try
            'init the graph hot spot definitions
            Graph.PeUserInterface.HotSpot.Size = HotSpotSize.Medium
            ' Data hot spots let a click on a plotted point report a hot spot that
            ' Graph_MouseClick1 routes to ProcessDataHotSpot.
            Graph.PeUserInterface.HotSpot.Data = True
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 9999 means no index was passed, and the current config's DisplayUnitsIndex is used. Only
    ''' indices 1 to 4 set labels; any other value leaves the existing labels unchanged.
    ''' PopulateGraph passes the trial's own units, so the labels follow the trial rather than the
    ''' current setup.
    ''' </summary>
    Private Sub SetAxisLabels(Optional ByVal unitsindex As Integer = 9999)
        Dim localunitsindex As Integer
        'set the graph axis labels
        If unitsindex = 9999 Then
            localunitsindex = main.Config.DisplayUnitsIndex
        Else
            localunitsindex = unitsindex
        End If
        Try
            Select Case localunitsindex
                Case 1 'US
                    Graph.PeString.YAxisLabel = graphAxisLabelSpeed_US
                    Graph.PeString.XAxisLabel = graphAxisLabelTime
                Case 2 'Metric
                    Graph.PeString.YAxisLabel = graphAxisLabelSpeed_Metric
                    Graph.PeString.XAxisLabel = graphAxisLabelTime
                Case 3 'SI
                    Graph.PeString.YAxisLabel = graphAxisLabelSpeed_SI
                    Graph.PeString.XAxisLabel = graphAxisLabelTime
                Case 4 'Nautical
                    Graph.PeString.YAxisLabel = graphAxisLabelSpeed_Nautical
                    Graph.PeString.XAxisLabel = graphAxisLabelTime

            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the two-row legend table, with a symbol in column 0 and the Included Points or
    ''' Excluded Points text in column 1. The table is movable, and Graph_PeTAMoved records where
    ''' the user drops it.
    ''' </summary>
    Friend Sub BuildAnnotationTable()
        Try
            'set annotation table
            Graph.PeAnnotation.Table.Working = 0
            Graph.PeAnnotation.Table.Rows = 2
            Graph.PeAnnotation.Table.Columns = 2
            Graph.PeAnnotation.Table.Text(0, 1) = "Included Points"
            Graph.PeAnnotation.Table.Text(1, 1) = "Excluded Points"
            Graph.PeAnnotation.Table.Color(0, 0) = Color.Black
            Graph.PeAnnotation.Table.Color(0, 1) = Color.Black
            Graph.PeAnnotation.Table.Color(1, 0) = Color.Black
            Graph.PeAnnotation.Table.Color(1, 1) = Color.Black
            Graph.PeAnnotation.Table.Type(0, 0) = CType(3, LegendAnnotationType)
            Graph.PeAnnotation.Table.Type(1, 0) = CType(2, LegendAnnotationType)
            Graph.PeAnnotation.Table.Font = "Times New Roman"
            Graph.PeAnnotation.Table.Show = True
            Graph.PeAnnotation.Table.Location = CType(16, SGraphTALocation)
            'set the approximate table location
            InitLegendTableLocation()
            'set display parameters
            Graph.PeAnnotation.Table.Moveable = CType(1, TAMoveable)
            Graph.PeAnnotation.Table.BackColor = Color.White
            Graph.PeAnnotation.Table.HeaderRows = 0
            Graph.PeAnnotation.Table.HeaderColumn = False
            Graph.PeAnnotation.Table.Border = TABorder.DropShadow
            Graph.PeAnnotation.Table.TextSize = 100

            ' Positioning is repeated only while the form is visible, because a minimized form has
            ' no usable graph rectangle.
            If Me.WindowState <> FormWindowState.Minimized Then InitLegendTableLocation()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Places the table 20 px in from the graph's left edge, level with its top, then stores the
    ''' matching fractions through AdjustTableLocation.
    ''' </summary>
    Private Sub InitLegendTableLocation()
        Try
            'get the current graph rectangle
            Dim graphrect As Rectangle
            ' Rebuilding the image first makes GetRectGraph return the current plot area instead
            ' of a stale one.
            Graph.PeFunction.ReinitializeResetImage()
            graphrect = Graph.PeFunction.GetRectGraph()
            Graph.PeAnnotation.Table.Working = 0
            Graph.PeAnnotation.Table.X = graphrect.Left + 20
            Graph.PeAnnotation.Table.Y = graphrect.Top
            AdjustTableLocation()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Because the combos are not focused during Load, their SelectedIndexChanged handlers exit
    ''' here without reprocessing the trial.
    ''' </summary>
    Friend Sub PopulateTrialEdit()
        Try
            FilterTypeComboBox.SelectedIndex = trial.filterTypeIndex
            DataTypeComboBox.SelectedIndex = trial.dataTypeIndex
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads subset 0 with procTimeLine and procData, and subset 1 with the trimmed values and
    ''' their include marks. It then sets axis labels from the trial and redraws, and is called
    ''' after every processing pass.
    ''' </summary>
    Private Sub PopulateGraph()
        Try
            Graph.PeFunction.Reinitialize()
            ' The point count comes from procData, and each subset gets that many slots.
            Graph.PeData.Points = trial.procData.Length
            Dim xnew(Graph.PeData.Points - 1) As Single
            Dim yslow(Graph.PeData.Points - 1) As Single
            Dim iteridx As Integer
            Dim datapts As Integer
            Dim datalen As Integer
            datapts = Graph.PeData.Points
            datalen = trial.trimData.Length

            'populate the X and Y data values
            For j As Integer = 0 To datalen - 1
                xnew(j) = trial.procTimeLine(j)
                yslow(j) = trial.procData(j)
            Next
            iteridx = 0
            'write the data values
            Api.PEvsetEx(Graph.PeSpecial.HObject, 2135, iteridx, datapts, xnew, 0)
            Api.PEvsetEx(Graph.PeSpecial.HObject, 2140, iteridx, datapts, yslow, 0)

            'write the trimmed data values
            Dim xtrim(Graph.PeData.Points - 1) As Single
            Dim ytrim(Graph.PeData.Points - 1) As Single
            ' The first extrapStartInsPts and last extrapEndInsPts positions of subset 1 are
            ' nulled so they are not drawn. Example: datalen 100, start 5, end 3 gives nulls at 0
            ' to 4, data at 5 to 96, and nulls at 97 to 99.
            For j As Integer = 0 To trial.extrapStartInsPts - 1
                xtrim(j) = graphNullData
                ytrim(j) = graphNullData
            Next
            For j As Integer = trial.extrapStartInsPts To datalen - 1 - trial.extrapEndInsPts
                xtrim(j) = trial.procTimeLine(j)
                ytrim(j) = trial.trimData(j)
                ' Point types on subset 1 mirror trial.inclPoint. ProcessDataHotSpot reads them
                ' back to decide whether a click includes or excludes a point.
                If trial.inclPoint(j) Then
                    Graph.PePlot.PointTypes(1, j) = PointType.Dot
                Else
                    Graph.PePlot.PointTypes(1, j) = PointType.Cross
                End If
            Next
            For j As Integer = datalen - trial.extrapEndInsPts To datalen - 1
                xtrim(j) = graphNullData
                ytrim(j) = graphNullData
            Next
            ' Offsetting by datalen moves the second pair of writes to the start of subset 1.
            iteridx += datalen
            Api.PEvsetEx(Graph.PeSpecial.HObject, 2135, iteridx, datapts, xtrim, 0)
            Api.PEvsetEx(Graph.PeSpecial.HObject, 2140, iteridx, datapts, ytrim, 0)

            SetAxisLabels(trial.displayUnitsIndex)
            Graph.PeFunction.ReinitializeResetImage()
            Graph.Refresh()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the table's position as fractions of the graph rectangle's width and height, measured
    ''' from its top-left corner. Reinitialize first refreshes the rectangle for the new layout.
    ''' </summary>
    Friend Sub AdjustTableLocation()
        Try
            'compute the x and y coefficients for the legend table given the graph width and height. this is a resize
            Graph.PeFunction.Reinitialize()
            Dim graphrect As Rectangle = Graph.PeFunction.GetRectGraph()
            tableX = (Graph.PeAnnotation.Table.X - graphrect.Left) / (graphrect.Right - graphrect.Left)
            tableY = (Graph.PeAnnotation.Table.Y - graphrect.Top) / (graphrect.Bottom - graphrect.Top)
            Graph.Refresh()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SaveTrial()
        Try
            ' CopyTrialData takes the source first and the destination second, which is the
            ' reverse of the call in Load.
            trial.CopyTrialData(trial, main.TrialData(tidx))
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A data type change reprocesses the trial from scratch. SetControlsOn sits after the Try, so
    ''' the form is re-enabled even when an exception is logged.
    ''' </summary>
    Private Sub UpdateDataType(ByVal datatypeindex As Integer)
        SetControlsOff()
        Try
            trial.dataTypeIndex = datatypeindex
            ProcessData(True, False) 'start over and process data
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    ''' <summary>
    ''' A filter change uses the filter-only path of ProcessData, not a full restart.
    ''' </summary>
    Private Sub UpdateFilterType(ByVal filtertypeindex As Integer)
        SetControlsOff()
        Try
            trial.filterTypeIndex = filtertypeindex
            ProcessData(False, True) 'filter and process data
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    ''' <summary>
    ''' Chooses one of three flag patterns for ProcessTrialData: all False when starting over, the
    ''' first five True for filter-only, and the first two True otherwise. The last pattern is the
    ''' one used after point toggles. Every path marks the trial changed and redraws.
    ''' </summary>
    Private Sub ProcessData(ByVal startOver As Boolean, ByVal filterOnly As Boolean)
        Try
            If startOver Then
                math.ProcessTrialData(trial, False, False, False, False, False, False, False)
            Else
                If filterOnly Then
                    math.ProcessTrialData(trial, True, True, True, True, True, False, False)
                Else
                    math.ProcessTrialData(trial, True, True, False, False, False, False, False)
                End If
            End If

            trialChanged = True
            PopulateGraph()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disables every input while processing runs, so clicks or combo changes cannot start a second
    ''' pass on the same trial.
    ''' </summary>
    Private Sub SetControlsOff()
        Try
            Cursor = Cursors.WaitCursor
            CancelButton1.Enabled = False
            OKButton.Enabled = False
            ProcessDataButton.Enabled = False
            StartOverButton.Enabled = False
            ExcludePointsButton.Enabled = False
            IncludePointsButton.Enabled = False
            PointSelectModeButton.Enabled = False
            ZoomSelectModeButton.Enabled = False
            DataTypeComboBox.Enabled = False
            FilterTypeComboBox.Enabled = False
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SetControlsOn()
        Try
            CancelButton1.Enabled = True
            OKButton.Enabled = True
            ProcessDataButton.Enabled = True
            StartOverButton.Enabled = True
            ' A dark PointSelectModeButton marks point-select mode; only in that mode are Include
            ' and Exclude re-enabled.
            If PointSelectModeButton.BackColor = SystemColors.ControlDark Then
                ExcludePointsButton.Enabled = True
                IncludePointsButton.Enabled = True
            End If
            PointSelectModeButton.Enabled = True
            ZoomSelectModeButton.Enabled = True
            DataTypeComboBox.Enabled = True
            FilterTypeComboBox.Enabled = True
            Cursor = Cursors.Default
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same fraction calculation as AdjustTableLocation but without a refresh, because the
    ''' chart has already redrawn the moved table.
    ''' </summary>
    Private Sub Graph_PeTAMoved(sender As Object, e As TAMovedEventArgs) Handles Graph.PeTAMoved
        'this event is called whenever the user moves a table annotation 
        'modify the table location fractions in response to the new table location.
        Try
            Graph.PeFunction.Reinitialize()
            Dim graphrect As Rectangle = Graph.PeFunction.GetRectGraph()
            tableX = (Graph.PeAnnotation.Table.X - graphrect.Left) / (graphrect.Right - graphrect.Left)
            tableY = (Graph.PeAnnotation.Table.Y - graphrect.Top) / (graphrect.Bottom - graphrect.Top)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub Graph_MouseClick1(sender As Object, e As MouseEventArgs) Handles Graph.MouseClick
        Try
            Dim PeGraphHotSpot As Structs.HotSpotData
            Dim xval As Integer = e.Location.X
            Dim yval As Integer = e.Location.Y

            ' GetHotSpot looks up the hot spot at the clicked pixel, and GetHotSpotData returns
            ' it. Only three hot spot types are routed; clicks on anything else do nothing.
            Graph.PeFunction.GetHotSpot(xval, yval)
            PeGraphHotSpot = Graph.PeFunction.GetHotSpotData()

            Select Case PeGraphHotSpot.Type
                Case CType(5, HotSpotType)
                    ProcessDataHotSpot(PeGraphHotSpot)

                Case CType(23, HotSpotType)
                    ProcessTableAnnotation0HotSpot(PeGraphHotSpot)

                Case CType(24, HotSpotType)
                    ProcessTableAnnotation1HotSpot(PeGraphHotSpot)
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Data1 is the subset index and Data2 the point index of the clicked point.
    ''' </summary>
    Private Sub ProcessDataHotSpot(ByRef hsd As Structs.HotSpotData)
        Try
            ' A click on subset 0 counts only where subset 0 and subset 1 hold the same X and Y.
            ' Points in the nulled extrapolated ranges, or where the two series differ, are
            ' ignored.
            If hsd.Data1 = 0 Then
                If Not Graph.PeData.X(0, hsd.Data2) = Graph.PeData.X(1, hsd.Data2) _
               Or Not Graph.PeData.Y(0, hsd.Data2) = Graph.PeData.Y(1, hsd.Data2) Then
                    Exit Sub
                End If
            End If
            ' Toggles the point: a dot becomes a cross and is excluded, and a cross becomes a dot
            ' and is included. The data is then reprocessed without restarting.
            If Graph.PePlot.PointTypes(1, hsd.Data2) = PointType.Dot Then
                'exclude the point
                Graph.PePlot.PointTypes(1, hsd.Data2) = PointType.Cross
                trial.inclPoint(hsd.Data2) = False
            Else
                Graph.PePlot.PointTypes(1, hsd.Data2) = PointType.Dot
                trial.inclPoint(hsd.Data2) = True
            End If
            ProcessData(False, False)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the include state of every subset-1 point inside the current zoom rectangle, bounds
    ''' inclusive. Data1 = 0 includes and Data1 = 1 excludes. Include/Exclude buttons call it with a
    ''' hand-built HotSpotData.
    ''' </summary>
    Private Sub ProcessTableAnnotation0HotSpot(ByRef hsd As Structs.HotSpotData)
        'this provides correct operation over the point selection though it only includes data on the y1 axis            
        Try
            Graph.PeAnnotation.Table.Working = 0
            ' The annotations are shown only while a point-select box is on screen. Without one,
            ' Include and Exclude do nothing.
            If Not Graph.PeAnnotation.Show Then Exit Sub
            Dim minx As Single
            Dim maxx As Single
            Dim miny As Single
            Dim maxy As Single
            Dim redrawflag As Boolean

            minx = Graph.PeGrid.Zoom.MinX
            maxx = Graph.PeGrid.Zoom.MaxX
            miny = Graph.PeGrid.Zoom.MinY
            maxy = Graph.PeGrid.Zoom.MaxY
            redrawflag = False
            If hsd.Data1 = 0 Then
                'included points
                For j As Integer = 0 To Graph.PeData.Points - 1
                    If Graph.PeData.X(1, j) >= minx And Graph.PeData.X(1, j) <= maxx And
                       Graph.PeData.Y(1, j) >= miny And Graph.PeData.Y(1, j) <= maxy Then
                        Graph.PePlot.PointTypes(1, j) = PointType.Dot
                        trial.inclPoint(j) = True
                        redrawflag = True
                    End If
                Next
            ElseIf hsd.Data1 = 1 Then
                'excluded points
                For j As Integer = 0 To Graph.PeData.Points - 1
                    If Graph.PeData.X(1, j) >= minx And Graph.PeData.X(1, j) <= maxx And
                       Graph.PeData.Y(1, j) >= miny And Graph.PeData.Y(1, j) <= maxy Then
                        Graph.PePlot.PointTypes(1, j) = PointType.Cross
                        trial.inclPoint(j) = False
                        redrawflag = True
                    End If
                Next
            End If
            ' Reprocessing happens only when at least one point fell inside the box, so an empty
            ' selection leaves the trial unchanged.
            If redrawflag Then ProcessData(False, False)
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Data1 = 0 switches to zoom mode and hides the selection box; any other value switches to
    ''' point-select mode. The mode buttons reuse this method with hand-built HotSpotData.
    ''' </summary>
    Private Sub ProcessTableAnnotation1HotSpot(ByRef hsd As Structs.HotSpotData)
        'the user has clicked on the select mode table, either the zoom mode or point mode selection
        Try
            If hsd.Data1 = 0 Then
                'the zoom selection mode element
                Graph.PeAnnotation.Show = False
                Graph.PeUserInterface.Allow.ZoomInterfaceOnly = ZoomInterfaceOnly.No
                ZoomSelectionMode = True
            Else
                ZoomSelectionMode = False
                Graph.PeUserInterface.Allow.ZoomInterfaceOnly = ZoomInterfaceOnly.Yes
            End If
        Catch ex As Exception
            'this gets thrown when the click is in open space
        End Try
    End Sub

    Private Sub Graph_PeZoomIn(sender As Object, e As EventArgs) Handles Graph.PeZoomIn
        Try
            ' In zoom mode the zoom is left alone; only point-select mode turns it into a
            ' selection box.
            If ZoomSelectionMode Then Exit Sub  'this is needed because using ZoomInterfaceOnly=Yes 
            'won't allow zooming
            Graph.PeAnnotation.Show = True
            Graph.PeAnnotation.Graph.Y(0) = Graph.PeGrid.Zoom.MaxY
            Graph.PeAnnotation.Graph.X(0) = Graph.PeGrid.Zoom.MinX
            Graph.PeAnnotation.Graph.Type(0) = 46
            Graph.PeAnnotation.Graph.Y(1) = Graph.PeGrid.Zoom.MinY
            Graph.PeAnnotation.Graph.X(1) = Graph.PeGrid.Zoom.MaxX
            Graph.PeAnnotation.Graph.Type(1) = 47
            Graph.PeAnnotation.Graph.Y(2) = Graph.PeGrid.Zoom.MaxY
            Graph.PeAnnotation.Graph.X(2) = Graph.PeGrid.Zoom.MinX
            Graph.PeAnnotation.Graph.Type(2) = 48
            Graph.PeAnnotation.Graph.Color(2) = Color.Green
            ' Turns on hot spots for the table cells, so clicks on the table's text reach
            ' Graph_MouseClick1.
            Graph.PeAnnotation.Table.Working = 0
            Graph.PeAnnotation.Table.HotSpot(0, 1) = True
            Graph.PeAnnotation.Table.HotSpot(1, 1) = True
            Graph.PeAnnotation.Table.HotSpot(2, 1) = True

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub Graph_PeZoomOut(sender As Object, e As EventArgs) Handles Graph.PeZoomOut
        Try
            ' Hiding the annotations clears the selection, so Include and Exclude stop acting
            ' until a new box is drawn.
            Graph.PeAnnotation.Show = False
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub TrialGraphEditForm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Try
            ' Skipped while minimized, so tableX and tableY keep the values from the last visible
            ' layout.
            If Me.WindowState = FormWindowState.Minimized Then Exit Sub
            AdjustTableLocation()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton1.Click
        Try
            ' SaveTrial is not called, so the working copy and all its edits are discarded.
            Me.DialogResult = DialogResult.Cancel 'just exit
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        SetControlsOff()
        Try
            ' OK tells the caller the trial was saved and changed, and Ignore tells it nothing was
            ' written back.
            If trialChanged Then
                SaveTrial()
                Me.DialogResult = DialogResult.OK  'regress 
            Else
                Me.DialogResult = DialogResult.Ignore 'just exit since trial wasn't changed
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    ''' <summary>
    ''' Runs the same full reprocessing as a data type change, using the trial's current settings.
    ''' </summary>
    Private Sub StartOverButton_Click(sender As Object, e As EventArgs) Handles StartOverButton.Click
        SetControlsOff()
        Try
            ProcessData(True, False)
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    ''' <summary>
    ''' Reruns the filter-only processing with the current filter type.
    ''' </summary>
    Private Sub ProcessDataButton_Click(sender As Object, e As EventArgs) Handles ProcessDataButton.Click
        SetControlsOff()
        Try
            ProcessData(False, True)
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    Private Sub FilterTypeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FilterTypeComboBox.SelectedIndexChanged
        Try
            ' Changes are ignored unless the combo has focus, which screens out assignments made
            ' in code such as PopulateTrialEdit. Re-selecting the current index is also ignored,
            ' which avoids a needless reprocess.
            If Not FilterTypeComboBox.Focused Or FilterTypeComboBox.SelectedIndex = trial.filterTypeIndex Then Exit Sub
            Dim filtertypeindex = FilterTypeComboBox.SelectedIndex
            UpdateFilterType(filtertypeindex)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub DataTypeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DataTypeComboBox.SelectedIndexChanged
        Try
            ' Uses the same focus and same-index checks as the filter combo, so only a real user
            ' change restarts processing.
            If Not DataTypeComboBox.Focused Or DataTypeComboBox.SelectedIndex = trial.dataTypeIndex Then Exit Sub
            Dim datatypeindex = DataTypeComboBox.SelectedIndex
            UpdateDataType(datatypeindex)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub IncludePointsButton_Click(sender As Object, e As EventArgs) Handles IncludePointsButton.Click
        SetControlsOff()
        Try
            Dim hsd As Structs.HotSpotData
            hsd = New Structs.HotSpotData
            ' Data1 = 0 selects the include branch, which marks every point inside the current
            ' selection box as included.
            hsd.Data1 = 0
            ProcessTableAnnotation0HotSpot(hsd)
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    Private Sub ExcludePointsButton_Click(sender As Object, e As EventArgs) Handles ExcludePointsButton.Click
        SetControlsOff()
        Try
            Dim hsd As Structs.HotSpotData
            hsd = New Structs.HotSpotData
            ' Data1 = 1 selects the exclude branch for every point inside the current selection
            ' box.
            hsd.Data1 = 1
            ProcessTableAnnotation0HotSpot(hsd)
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    Private Sub ZoomSelectModeButton_Click(sender As Object, e As EventArgs) Handles ZoomSelectModeButton.Click
        Try
            ' The button colours act as the persistent mode flag read by SetControlsOn and the Alt
            ' key-up handler, with ControlDark marking the active mode.
            ZoomSelectModeButton.BackColor = SystemColors.ControlDark
            PointSelectModeButton.BackColor = SystemColors.ControlLight
            IncludePointsButton.Enabled = False
            ExcludePointsButton.Enabled = False
            Dim hsd As Structs.HotSpotData
            hsd = New Structs.HotSpotData
            ' Data1 = 0 selects zoom mode in ProcessTableAnnotation1HotSpot. Data2 and Type are
            ' set but not read there.
            hsd.Data1 = 0
            hsd.Data2 = 1
            hsd.Type = CType(24, HotSpotType)
            ProcessTableAnnotation1HotSpot(hsd)
            Graph.Refresh()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PointSelectModeButton_Click(sender As Object, e As EventArgs) Handles PointSelectModeButton.Click
        Try
            ZoomSelectModeButton.BackColor = SystemColors.ControlLight
            ' Marking point-select mode dark keeps Include and Exclude enabled after each
            ' SetControlsOn and after Alt is released.
            PointSelectModeButton.BackColor = SystemColors.ControlDark
            IncludePointsButton.Enabled = True
            ExcludePointsButton.Enabled = True
            Dim hsd As Structs.HotSpotData
            hsd = New Structs.HotSpotData
            ' Any nonzero Data1 selects point-select mode, turning ZoomInterfaceOnly on so drawn
            ' boxes become selections.
            hsd.Data1 = 1
            ProcessTableAnnotation1HotSpot(hsd)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

End Class
