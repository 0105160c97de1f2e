Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports Gigasoft.ProEssentials.EventArg
Imports Gigasoft.ProEssentials.Structs

''' <summary>
''' The chart window for comparing trials. It holds one subset per trial in a shared point buffer,
''' and keeps the legend, menus and saved look in step with the config.
''' </summary>
Public Class GraphForm

    Private mainForm As Main

    'System objects
    Private log As LogHandler
    ''' <summary>
    ''' ReloadGraph replaces this with mainForm.GrphConfig.
    ''' </summary>
    Private config As GraphConfig

    'Child form objects
    Private graphLegend As GraphLegendForm

    'Group boxes
    Private avgValue As GraphAverageForm

    'GraphLegendTable variables
    Private graphLegendLineSize As Integer = 13                                 'Legend font size in pixels
    ''' <summary>
    ''' Set in InitGraphLegendTableLocation. Until then the field is 0.
    ''' </summary>
    Private graphLegendLineSizeRatio As Single                                  'Ratio of legend font size to graph table area

    'Menu level variables
    Private ZoomSelectionMode As Boolean = True                                 'Controls mouse as zoom tool or selection tool
    Friend graphtype As Int32 = 0               'Index of Graph type
    Friend showMarkers As Boolean = False       'Flag to mark symbols in graph/legend
    Friend gridStyle As Int32 = 2               'Default grid style
    Friend legendStyle As Int32 = 1             'Default legend style
    ''' <summary>
    ''' True while read-coordinates mode is on. Clicks and the ALT zoom are then ignored.
    ''' </summary>
    Private ReadCoordinatesActive As Boolean    'Controls event when "Read Coordinates" or "Navigate Cursor" mode active
    Private gmenu As GraphMenuSettings          'A structure to store the current status of a graph menu item
    'Resize/Redraw settings
    Private initResizeInstance As Boolean = True
    ''' <summary>
    ''' These are fractions of the graph rectangle, not pixels, so the legend keeps its relative
    ''' place through resizes. A value of 0 for both means default placement.
    ''' </summary>
    Private graphCurrentLegendTableX As Single = 0, graphCurrentLegendTableY As Single = 0 'Values used to proportionally store the location of the legend table

#Region "Initialization, Re-Initialization, and Changing Settings"

    ''' <summary>
    ''' main supplies the log handler, the trial data and the selection state. config holds the
    ''' saved chart settings. KeyPreview lets the form see the ALT key before the chart control
    ''' does, which the ALT zoom in GraphForm_KeyDown needs.
    ''' </summary>
    Sub New(ByRef main As Main, ByRef config As GraphConfig)

        'Initialize system objects
        Me.mainForm = main                          'Set the main control variable
        Me.log = main.log                           'Set a reference to Main log handler object
        Me.config = config

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.KeyPreview = True

        'Initialize menu object and data sets
        gmenu = New GraphMenuSettings()

        'Initialize the graph data, display, and interface
        InitGraph()

    End Sub
    ''' <summary>
    ''' Initialize the graph, data sets are set to null, the interface are set to default values.  If the graph 
    ''' is being initialized with existing data, such as when changing units, use the ReloadGraph() method instead.  
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub InitGraph()

        ' Reset clears every setting and all data in the control. Use ReloadGraph when existing
        ' trials must be kept.
        Try

            'Initialize general display objects
            Graph.PeFunction.Reset()                                            'This resets ALL settings back to the default
            Graph.PeFunction.Reinitialize()
            Graph.PeConfigure.PrepareImages = True                              'Indicates the control should initialize the drawing images 
            ' The null value must be set before any padding is written, so padded points are
            ' recognised as null.
            Graph.PeData.NullDataValue = SysConfigModule.graphNullData          'Initialize the null data values
            Graph.PeData.NullDataValueX = SysConfigModule.graphNullData         '
            Graph.PeGrid.Style = CType(0, Enums.GridStyle)                      'Default grid style
            Graph.PeData.SubsetByPoint = True
            ' A single subset holding one null point gives the control a valid, empty data set
            ' until trials are added.
            Graph.PeData.Subsets = 1
            Graph.PeData.Points = 1
            Graph.PeData.X(0, 0) = SysConfigModule.graphNullData
            Graph.PeData.Y(0, 0) = SysConfigModule.graphNullData
            Graph.PeGrid.Configure.ManualScaleControlY = ManualScaleControl.None
            ' The X axis minimum is fixed at ManualMinX (0). Y has no manual control and scales
            ' itself.
            Graph.PeGrid.Configure.ManualScaleControlX = ManualScaleControl.Min
            Graph.PeGrid.Configure.ManualMaxY = 1   ' Set Manual Maximum
            Graph.PeGrid.Configure.ManualMinY = 0   '   ""      "      "
            Graph.PeGrid.Configure.ManualMaxX = 1
            Graph.PeGrid.Configure.ManualMinX = 0
            Graph.PeUserInterface.Cursor.Point = 0                              'Assign the cursor to the first point of the graph
            Graph.PeUserInterface.Cursor.Subset = 0                             'Assign the cursor to the first trial of the graph

            'Initialize graph interface objects and settings
            InitGraphMenu()                                                     'Sets graph right-button menu interface settings and items
            Graph.PeGrid.LineControl = config.graphCurrentGridLineControl       'Sets the position of grid lines on the chart
            Graph.PeGrid.Style = config.graphCurrentGridStyle
            Graph.PeColor.BitmapGradientMode = CBool(config.graphCurrentBitMapMode)
            Graph.PeUserInterface.Allow.Zooming = AllowZooming.HorzAndVert     'Allows both horizontal and vertical zoom
            Graph.PeUserInterface.Allow.ZoomStyle = CType(0, ZoomStyle)
            ' Config values outside 0 to 3 leave the legend location at the control's default.
            Select Case config.graphCurrentOnChartLegendLocation
                Case 0
                    Graph.PeLegend.Location = CType(0, LegendLocation)
                Case 1
                    Graph.PeLegend.Location = CType(1, LegendLocation)
                Case 2
                    Graph.PeLegend.Location = CType(2, LegendLocation)
                Case 3
                    Graph.PeLegend.Location = CType(3, LegendLocation)
            End Select
            Graph.PeLegend.OneLinePerLegend = False
            Graph.PeLegend.SimplePoint = True                                   'Add symbols to legend if the symbol option is enabled
            Graph.PeLegend.SimpleLine = True                                    '
            Graph.PeLegend.Style = CType(1, Enums.LegendStyle)
            ' The control's own legend is only shown for style 2. The other styles are handled by
            ' BuildLegend.
            If config.graphCurrentLegendStyle = 2 Then
                Graph.PeLegend.Show = True                                      'Display legend on graph if mode is on
            Else
                Graph.PeLegend.Show = False
            End If
            Graph.PeFont.Fixed = False                                          'Auto-scaling of text
            'Improved Performance modes and settings
            Graph.PePlot.Option.GradientBars = 8
            Graph.PePlot.Option.SortPlotMethods = False
            Graph.PeConfigure.TextShadows = CType(0, TextShadows)
            Graph.PeConfigure.BorderTypes = CType(1, TABorder)
            Graph.PeFont.MainTitle.Bold = True                                  'These turn on bolding of the graph's titles.  Should be part of config data
            Graph.PeFont.SubTitle.Bold = True
            Graph.PeFont.Label.Bold = True
            Graph.PePlot.Option.LineShadows = False                             'Minimize the line shadow effect for better display
            Graph.PeFont.FontSize = CType(1, FontSize)                          'Influences the total size of interface fonts

            'Initialize graph scrolling options
            Graph.PeUserInterface.Scrollbar.ScrollingHorzZoom = True           'Controls the optional behavior for horizontal scrollbar zooming
            Graph.PeUserInterface.Scrollbar.ScrollingVertZoom = True           'Controls the optional behavior for vertical scrollbar zooming

            'Improve speed during HotSpot tracking and determination (incremental benefit)    
            Graph.PeData.Precision = CType(2, DataPrecision)
            Graph.PeUserInterface.Cursor.HourGlassThreshold = 500                             '(default=0)

            'Improve speed of printing
            Graph.PeSpecial.DpiX = 600
            Graph.PeSpecial.DpiY = 600

            'Finer Anti-Aliasing
            Graph.PeConfigure.AntiAliasGraphics = True
            Graph.PeConfigure.AntiAliasText = True

            'Initialize graph title information
            ApplyGraphTextSettings()
            ' Drawing settings are applied after the text settings and replace the grid style set
            ' above.
            ApplyGraphDrawingSettings()
            ' The single subtitle is cleared after the text settings are applied, as
            ' ApplyGraphTextSettings also does.
            Graph.PeString.SubTitle = ""

            'Initialize the axis labels based on the current graph configuration
            SetAxisLabels()

            'Initialize the graph hotspots, which support object selection
            InitGraphHotSpots()

            'Initialize legend table location settings
            InitGraphLegendTableLocation()

            'Resets the image and rectangle setting variables to the initial values
            Graph.PeFunction.ReinitializeResetImage()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Reloads the existing data to the graph.  This method should be called after a Units change is made.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ReloadGraph()

        ' The order matters. InitGraph clears all data, ReBuildGraph loads the trials again, and
        ' only then is the legend put back in its default place.
        Try
            'Re-initializes the configuration object with current settings
            config = mainForm.GrphConfig

            'Re-initializes graphing control interface settings and properties
            InitGraph()

            'Re-draws the all available trial data into the graph
            ReBuildGraph()

            'Re-initializes the legend table location
            InitGraphLegend()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Initialize the menu level settings for the graph.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitGraphMenu()
        ' Built-in menu items and dialog pages that would compete with the custom menu are hidden.
        ' Each custom item then gets a check mark from the config. A config value with no matching
        ' case leaves that submenu unchecked.
        Try
            'Hide settings which should not be used by the user
            Graph.PeUserInterface.Allow.FocalRect = False
            Graph.PeUserInterface.Menu.LegendLocation = MenuControl.Hide
            Graph.PeUserInterface.Menu.ShowLegend = MenuControl.Hide
            Graph.PeUserInterface.Menu.MarkDataPoints = MenuControl.Hide
            Graph.PeUserInterface.Menu.IncludeDataLabels = MenuControl.Hide
            Graph.PeUserInterface.Menu.PlotMethod = MenuControl.Hide
            Graph.PeUserInterface.Menu.FontSize = MenuControl.Hide
            Graph.PeUserInterface.Menu.DataPrecision = MenuControl.Hide
            Graph.PeUserInterface.Menu.DataShadow = MenuControl.Hide
            Graph.PeUserInterface.Dialog.Page1 = False
            Graph.PeUserInterface.Dialog.Page2 = False
            Graph.PeUserInterface.Dialog.Subsets = False
            Graph.PeUserInterface.Dialog.Style = False

            'Initialize the menu options and settings

            'Edit Trial
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.editTrialMenuIndex) = gmenu.editTrialMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.editTrialMenuIndex) = CType(gmenu.editTrialMenuLocation, CustomMenuLocation)

            'Delete Selected
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.deleteSelectedMenuIndex) = gmenu.deleteSelectedMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.deleteSelectedMenuIndex) = CType(gmenu.deleteSelectedMenuLocation, CustomMenuLocation)

            'Read Coordinates
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.ReadCoordinatesMenuIndex) = gmenu.ReadcoordinatesMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.ReadCoordinatesMenuIndex) = CType(gmenu.ReadCoordinatesMenuLocation, CustomMenuLocation)

            'Separator 1
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.separator1MenuIndex) = gmenu.separator1MenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.separator1MenuIndex) = CType(gmenu.separator1MenuLocation, CustomMenuLocation)

            'Style of Graph
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.graphTypeMenuIndex) = gmenu.graphTypeMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.graphTypeMenuIndex) = CType(gmenu.separator1MenuLocation, CustomMenuLocation)
            'Establish check mark on value of current style of graph
            Select Case config.graphCurrentGraphType
                ' Graph type codes: 0 speed v. time, 1 speed v. distance, 2 distance v. time, 3
                ' acceleration v. time, 4 acceleration v. distance.
                Case 0
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, gmenu.graphTypeSpeedTimeMenuIndex) = CustomMenuState.Checked
                Case 1
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, gmenu.graphTypeSpeedDistMenuIndex) = CustomMenuState.Checked
                Case 2
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, gmenu.graphTypeDistTimeMenuIndex) = CustomMenuState.Checked
                Case 3
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, gmenu.graphTypeAccelTimeMenuIndex) = CustomMenuState.Checked
                Case 4
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, gmenu.graphTypeAccelDistMenuIndex) = CustomMenuState.Checked
            End Select

            'Set Titles
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.graphTitlesMenuIndex) = gmenu.graphTitlesMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.graphTitlesMenuIndex) = CType(gmenu.graphTitlesMenuLocation, CustomMenuLocation)

            'Separator 2
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.separator2MenuIndex) = gmenu.separator2MenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.separator2MenuIndex) = CType(gmenu.separator2MenuLocation, CustomMenuLocation)

            'Tick Marks
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.tickMarkMenuIndex) = gmenu.tickMarkMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.tickMarkMenuIndex) = CType(gmenu.tickMarkMenuLocation, CustomMenuLocation)
            'Check the Tick Marks that are shown in the configuration settings
            If config.graphCurrentTickMarkX = 0 Then Graph.PeUserInterface.Menu.CustomMenuState(gmenu.tickMarkMenuIndex, gmenu.tickMarkXAxisMenuIndex) = CustomMenuState.Checked
            If config.graphCurrentTickMarkY = 0 Then Graph.PeUserInterface.Menu.CustomMenuState(gmenu.tickMarkMenuIndex, gmenu.tickMarkYAxisMenuIndex) = CustomMenuState.Checked


            Graph.PeGrid.Option.ShowTickMarkX = config.graphCurrentTickMarkX
            Graph.PeGrid.Option.ShowTickMarkY = config.graphCurrentTickMarkY

            'Line Size
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.lineSizeMenuIndex) = gmenu.lineSizeMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.lineSizeMenuIndex) = CType(gmenu.lineSizeMenuLocation, CustomMenuLocation)
            'Check Mark the current line size being used
            Select Case config.graphCurrentLineThickness
                Case 0
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.lineSizeMenuIndex, gmenu.lineSizeFineMenuIndex) = CustomMenuState.Checked
                Case 9
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.lineSizeMenuIndex, gmenu.lineSizeNormalMenuIndex) = CustomMenuState.Checked
                Case 10
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.lineSizeMenuIndex, gmenu.lineSizeBoldMenuIndex) = CustomMenuState.Checked
                Case 6
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.lineSizeMenuIndex, gmenu.lineSizeUltraBoldMenuIndex) = CustomMenuState.Checked
                ' Line thickness values 7 and 8 leave no size checked.
                Case 7 'NOT AVAILABLE AS OF TODAY

                Case 8 'NOT AVAILABLE AS OF TODAY

            End Select

            'Show Symbols
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.showSymbolsMenuIndex) = gmenu.showSymbolsMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.showSymbolsMenuIndex) = CType(gmenu.showSymbolsMenuLocation, CustomMenuLocation)
            'Check Mark Symbol if configuration is set to do so
            If config.graphCurrentShowSymbols = True Then
                Graph.PeUserInterface.Menu.CustomMenuState(gmenu.showSymbolsMenuIndex, 0) = CustomMenuState.Checked
            Else
                Graph.PeUserInterface.Menu.CustomMenuState(gmenu.showSymbolsMenuIndex, 0) = CustomMenuState.UnChecked
            End If

            'Point Size
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.pointSizeMenuIndex) = gmenu.pointSizeMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.pointSizeMenuIndex) = CType(gmenu.pointSizeMenuLocation, CustomMenuLocation)
            Graph.PePlot.Option.MinimumPointSize = CType(1, MinimumPointSize)
            Select Case config.graphCurrentPointSize
                Case 3
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.pointSizeMenuIndex, gmenu.pointSizeMicroMenuIndex) = CustomMenuState.Checked
                    Graph.PePlot.PointSize = CType(3, PointSize)
                Case 0
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.pointSizeMenuIndex, gmenu.pointSizeSmallMenuIndex) = CustomMenuState.Checked
                    Graph.PePlot.PointSize = CType(0, PointSize)
                Case 1
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.pointSizeMenuIndex, gmenu.pointSizeMediumMenuIndex) = CustomMenuState.Checked
                    Graph.PePlot.PointSize = CType(1, PointSize)
                Case 2
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.pointSizeMenuIndex, gmenu.pointSizeLargeMenuIndex) = CustomMenuState.Checked
                    Graph.PePlot.PointSize = CType(2, PointSize)
            End Select

            'Separator 3
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.separator3MenuIndex) = gmenu.separator3MenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.separator3MenuIndex) = CType(gmenu.separator3MenuLocation, CustomMenuLocation)

            'Reset View
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.resetViewMenuIndex) = gmenu.resetViewMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.resetViewMenuIndex) = CType(gmenu.resetViewMenuLocation, CustomMenuLocation)

            'Separator 4
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.separator4MenuIndex) = gmenu.separator4MenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.separator4MenuIndex) = CType(gmenu.separator4MenuLocation, CustomMenuLocation)

            'Legend
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.legendMenuIndex) = gmenu.legendMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.legendMenuIndex) = CType(gmenu.legendMenuLocation, CustomMenuLocation)
            'Check Mark the current style being used
            Select Case config.graphCurrentLegendStyle
                ' Legend styles 0 to 3 are shown in the same order as BuildLegend's cases.
                Case 0
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.legendMenuIndex, gmenu.legendNoneMenuIndex) = CustomMenuState.Checked
                Case 1
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.legendMenuIndex, gmenu.legendOnGraphMenuIndex) = CustomMenuState.Checked
                Case 2
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.legendMenuIndex, gmenu.legendOnChartMenuIndex) = CustomMenuState.Checked
                Case 3
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.legendMenuIndex, gmenu.legendInWindowMenuIndex) = CustomMenuState.Checked

            End Select

            'Separator 5
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.separator5MenuIndex) = gmenu.separator5MenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.separator5MenuIndex) = CType(gmenu.separator5MenuLocation, CustomMenuLocation)

            'Quality of display
            Graph.PeUserInterface.Menu.CustomMenuText(gmenu.qualityMenuIndex) = gmenu.qualityMenuText
            Graph.PeUserInterface.Menu.CustomMenuLocation(gmenu.qualityMenuIndex) = CType(gmenu.qualityMenuLocation, CustomMenuLocation)
            'Check Mark the current graphics mode being used
            Select Case config.graphCurrentRenderingSytle
                Case 0
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.qualityMenuIndex, gmenu.qualityGoodMenuIndex) = CustomMenuState.Checked
                Case 1
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.qualityMenuIndex, gmenu.qualityBetterMenuIndex) = CustomMenuState.Checked
                Case 2
                    Graph.PeUserInterface.Menu.CustomMenuState(gmenu.qualityMenuIndex, gmenu.qualityBestMenuIndex) = CustomMenuState.Checked
            End Select

            Graph.PeConfigure.RenderEngine = config.graphCurrentRenderingSytle     'Apply the current rendering style


        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Initialize the HotSpot capability of the graph, which directly effects how the user interacts with graph chart data.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitGraphHotSpots()
        ' Hotspots on data points, titles, legend and axis labels are what the click handlers
        ' below read.
        Try
            Graph.PeUserInterface.HotSpot.Size = CType(2, HotSpotSize)          'Set the size of the hotspots, which are centered about the current point.
            Graph.PeUserInterface.HotSpot.Data = True                           'Indicates whether Point hot-spots are included.
            Graph.PeUserInterface.HotSpot.Title = True                          'Indicates whether the Main Title hot-spot is included.
            Graph.PeUserInterface.HotSpot.MultiSubTitle = True                  'Indicates whether the SubTitle hot-spots are included.
            Graph.PeUserInterface.HotSpot.MultiBottomTitle = True               'Indicates whether the Footnote hot-spots are included.
            Graph.PeUserInterface.HotSpot.Subset = True                         'Indicates whether the Legend hot-spot is included.
            Graph.PeUserInterface.HotSpot.AxisLabel = True                      'Indicates whether the AxisLabels hot-spot is included.
            Graph.PeUserInterface.Cursor.PromptTracking = False                 'Disable prompt tracking due to conflict with differnt testing modes

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Calculates the placement of the table annotation which holds the graph legend, and sets the size of the font .
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitGraphLegendTableLocation()

        ' The legend line height is 3.2 percent of the graph rectangle height. A 400 pixel high
        ' plot gives 12.8, which is rounded to 13 when stored in the integer.
        Try
            Dim grphRect As Rectangle
            ' The image is reset first so GetRectGraph returns the rectangle for the current
            ' titles, fonts and size.
            Graph.PeFunction.ReinitializeResetImage()
            grphRect = Graph.PeFunction.GetRectGraph
            graphLegendLineSizeRatio = 0.032

            'Legend Font Size information

            'Set the size of the font used in the legend. 
            graphLegendLineSize = ((grphRect.Bottom - grphRect.Top) * graphLegendLineSizeRatio)

            ' Both fractions at zero mean "no stored place", so the default place is used. A table
            ' saved at exactly the right and bottom edges would also count as default.
            If graphCurrentLegendTableX = 0 And graphCurrentLegendTableY = 0 Then
                'Initialize the location of the legend 
                Graph.PeAnnotation.Table.X = grphRect.Right - 125
                Graph.PeAnnotation.Table.Y = grphRect.Bottom - (25 + Graph.PeData.Subsets * graphLegendLineSize)

                'Set current global values equal to default location.
                graphCurrentLegendTableX = (grphRect.Right - Graph.PeAnnotation.Table.X) / grphRect.Right
                graphCurrentLegendTableY = (grphRect.Bottom - Graph.PeAnnotation.Table.Y) / grphRect.Bottom
            Else
                'Initialize the location of the legend 
                Graph.PeAnnotation.Table.X = grphRect.Right - (graphCurrentLegendTableX * grphRect.Right)

                'Sanity check to see if legend was moved outside the graph window
                If Graph.PeAnnotation.Table.X < grphRect.Left Then
                    ' A stored place outside the current rectangle is clamped back inside it, in
                    ' the same way as in AdjustLegendTable.
                    Graph.PeAnnotation.Table.X = grphRect.Left
                ElseIf Graph.PeAnnotation.Table.X > grphRect.Right Then
                    Graph.PeAnnotation.Table.X = grphRect.Right - 25
                End If

                Graph.PeAnnotation.Table.Y = grphRect.Bottom - (graphCurrentLegendTableY * grphRect.Bottom)

                'Sanity check to see if legend was moved outside the graph window
                If Graph.PeAnnotation.Table.Y < grphRect.Top Then
                    Graph.PeAnnotation.Table.Y = grphRect.Top
                ElseIf Graph.PeAnnotation.Table.Y > grphRect.Bottom Then
                    Graph.PeAnnotation.Table.Y = grphRect.Bottom - 25
                End If

            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Resets the stored legend table position and re-initializes the legend table location.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub InitGraphLegend()
        Try
            'Set current global values equal to default location.
            graphCurrentLegendTableX = 0
            ' Zeroing both fractions makes InitGraphLegendTableLocation use the default place
            ' again.
            graphCurrentLegendTableY = 0

            InitGraphLegendTableLocation()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

#End Region

#Region "Event Handling"

    ''' <summary>
    ''' The form is never really closed. Closing it saves the drawing settings and minimizes it
    ''' instead, so this one instance, and the graph data in it, lasts for the whole program.
    ''' </summary>
    Private Sub GraphForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            'Save the drawing settings for future use
            SaveGraphDrawingSettings()

            'Cancel the close event
            WindowState = FormWindowState.Minimized
            e.Cancel = True 'This stops the form from being closed and minimizes it instead
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Set the String items for the X and Y Axes based on the current units of the graph.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetAxisLabels()
        ' Labels depend on the graph type (0 to 4) and on the display units (1 to 4). Any other
        ' combination leaves the current labels as they are.
        Try
            'Set the General String items for the X and Y Axes
            Select Case config.graphCurrentGraphType
                Case 0
                    Select Case mainForm.Config.DisplayUnitsIndex
                        Case 1
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_US
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                        Case 2
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_Metric
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                        Case 3
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_SI
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                        Case 4
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_Nautical
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                    End Select
                Case 1
                    Select Case mainForm.Config.DisplayUnitsIndex
                        Case 1
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_US
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelDistance_US
                        Case 2
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_Metric
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelDistance_Metric
                        Case 3
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_SI
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelDistance_SI
                        Case 4
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_Nautical
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelDistance_Nautical
                    End Select
                Case 2
                    Select Case mainForm.Config.DisplayUnitsIndex
                        Case 1
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelDistance_US
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                        Case 2
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelDistance_Metric
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                        Case 3
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelDistance_SI
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                        Case 4
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelDistance_Nautical
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                    End Select
                Case 3
                    Select Case mainForm.Config.DisplayUnitsIndex
                        Case 1
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelAcceleration_US
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                        Case 2
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelAcceleration_Metric
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                        Case 3
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelAcceleration_SI
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                        Case 4
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelAcceleration_Nautical
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                    End Select
                Case 4
                    Select Case mainForm.Config.DisplayUnitsIndex
                        Case 1
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelAcceleration_US
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelDistance_US
                        Case 2
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelAcceleration_Metric
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelDistance_Metric
                        Case 3
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelAcceleration_SI
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelDistance_SI
                        Case 4
                            Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelAcceleration_Nautical
                            Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelDistance_Nautical
                    End Select
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Retrieves the current symbol used for the Y Axis, based on the Main control settings
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks>The primary use of this is for populating the Average Value form</remarks>
    Private Function GetYAxisUnits() As String
        ' Returns "" for any graph type or units value not listed. Units 2 and 3 give the same
        ' distance and acceleration labels.
        Dim yaxisunits As String = ""
        Try

            Select Case config.graphCurrentGraphType

                Case 0, 1
                    Select Case mainForm.Config.DisplayUnitsIndex
                        Case 1
                            yaxisunits = "mph"
                        Case 2
                            yaxisunits = "kph"
                        Case 3
                            yaxisunits = "meters/sec"
                        Case 4
                            yaxisunits = "knots"
                    End Select
                Case 2
                    Select Case mainForm.Config.DisplayUnitsIndex
                        Case 1
                            yaxisunits = "feet"
                        Case 2
                            yaxisunits = "meters"
                        Case 3
                            yaxisunits = "meters"
                        Case 4
                            yaxisunits = "naut. mi."
                    End Select
                Case 3, 4
                    Select Case mainForm.Config.DisplayUnitsIndex
                        Case 1
                            yaxisunits = "g"
                        Case 2
                            yaxisunits = "g"
                        Case 3
                            yaxisunits = "meters/s/s"
                        Case 4
                            yaxisunits = "knots/sec"
                    End Select
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return yaxisunits

    End Function
    ''' <summary>
    ''' Retrieves the current Y axis type
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetYAxisType() As String
        Dim yaxistype As String = ""
        Try
            Select Case config.graphCurrentGraphType

                Case 0, 1
                    yaxistype = "Speed"
                Case 2
                    yaxistype = "Distance"
                Case 3, 4
                    yaxistype = "Acceleration"
            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return yaxistype

    End Function
    ''' <summary>
    ''' Retrieves the current symbol used for the X Axis, based on the Main control settings
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks>The primary use of this is for populating the Average Value form</remarks>
    Private Function GetXAxisUnits() As String
        ' The three time-based graph types always use seconds, whatever the display units.
        Dim xaxisunits As String = ""
        Try

            Select Case config.graphCurrentGraphType

                Case 0, 2, 3
                    xaxisunits = "sec"
                Case 1, 4
                    Select Case mainForm.Config.DisplayUnitsIndex
                        Case 1
                            xaxisunits = "feet"
                        Case 2
                            xaxisunits = "meters"
                        Case 3
                            xaxisunits = "meters"
                        Case 4
                            xaxisunits = "naut. mi."
                    End Select
            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return xaxisunits

    End Function

#End Region

#Region "Trial Data Conversion and Add to Graph Methods"

    ''' <summary>
    ''' Loads a specific trial from a specific index item into the graph data set.  
    ''' </summary>
    ''' <param name="trialindex">Objects's zero-based index in the Trials / GridView and 1D array</param>
    ''' <returns>False if the graph series index does not match</returns>
    ''' <remarks></remarks>
    Friend Function AddTrial(trialindex As Int32) As Boolean

        Try

            Dim startDataPointindex As Int32                        'References the first data point entry for this subset
            Dim lastDataPointindex As Int32                         'References the number of data points for this subset
            Dim rectGraph As Rectangle                              'Used for locating the table annotation onscreen
            Dim tempXcoord() As Single                              'The current X data coordinate array to graph
            Dim tempYcoord() As Single                              'The current Y data coordinate array to graph
            Dim i As Int32                                          'Temp variable to create data sets
            Dim originalPoints As Int32                             'Container for the original data points value

            'Create the Subset index, trace the current Subset index number
            If trialindex <> 0 Then
                Graph.PeData.Subsets += 1
            Else
                ' Adding trial 0 starts a new data set whose point count is the first trial's
                ' length. Later, longer trials raise this count below.
                Graph.PeData.Subsets = 1
                Graph.PeData.Points = mainForm.TrialData(trialindex).procData.Length
            End If

            'Change in Subset ID
            If trialindex <> Graph.PeData.Subsets - 1 Then
                ' Trials must be added in order 0, 1, 2 and so on, so that the new trial's index
                ' equals the last subset index. Trial 0 resets the graph to a single subset. Any
                ' other index adds one subset.
                log.LogEvent("Graph series index mismatch", LogType.SysErr)
                MessageBox.Show("A Graphing mismatch error has occurred." & vbNewLine & "Please re-start the software before adding trials.", _
                                "Software Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            'if all the assumptions are correct, proceed to build the Subset of data to be added into the graph subset array
            Graph.PeFunction.Reinitialize()
            rectGraph = Graph.PeFunction.GetRectGraph           'We will need to get the graphing rectangle here, since we are utilizing the graphing control and resizing it

            'Re-Initialize the data array and default settings
            originalPoints = Graph.PeData.Points

            'Error handling for when a subset of data has a different number of points for some reason
            'It neccessary to obtain if the incoming data coordinate array is larger than the exsiting array
            If Graph.PeData.Points < mainForm.TrialData(trialindex).procData.Length Then
                Graph.PeData.Points = mainForm.TrialData(trialindex).procData.Length
            End If
            'Reset the overall data point and subset sizes
            ReDim tempXcoord(Graph.PeData.Points - 1)
            ReDim tempYcoord(Graph.PeData.Points - 1)

            'Add data to the vacancies found in the loop
            Select Case config.graphCurrentGraphType
                Case 0 'Speed v. Time
                    For i = 0 To mainForm.TrialData(trialindex).procData.Length - 1
                        tempXcoord(i) = mainForm.TrialData(trialindex).procTimeLine(i)
                        tempYcoord(i) = mainForm.TrialData(trialindex).procData(i)
                    Next
                Case 1 'Speed v. Dist
                    For i = 0 To mainForm.TrialData(trialindex).procData.Length - 1
                        tempXcoord(i) = mainForm.TrialData(trialindex).procDist(i)
                        tempYcoord(i) = mainForm.TrialData(trialindex).procData(i)
                    Next
                Case 2 'Dist v. Time
                    For i = 0 To mainForm.TrialData(trialindex).procData.Length - 1
                        tempXcoord(i) = mainForm.TrialData(trialindex).procTimeLine(i)
                        tempYcoord(i) = mainForm.TrialData(trialindex).procDist(i)
                    Next
                Case 3 'Accel v. Time
                    For i = 0 To mainForm.TrialData(trialindex).procData.Length - 1
                        tempXcoord(i) = mainForm.TrialData(trialindex).procTimeLine(i)
                        tempYcoord(i) = mainForm.TrialData(trialindex).procAccel(i)
                    Next
                Case 4 'Accel v. Dist
                    For i = 0 To mainForm.TrialData(trialindex).procData.Length - 1
                        tempXcoord(i) = mainForm.TrialData(trialindex).procDist(i)
                        tempYcoord(i) = mainForm.TrialData(trialindex).procAccel(i)
                    Next
            End Select

            'Place tracer points in all other points to remove affects of random data
            For i = mainForm.TrialData(trialindex).procData.Length To Graph.PeData.Points - 1
                ' Slots past this trial's own length are filled with graphNullData. InitGraph sets
                ' that value as the control's null value, so the padding is not drawn and stale
                ' values from the buffer do not show.
                tempXcoord(i) = SysConfigModule.graphNullData
                tempYcoord(i) = SysConfigModule.graphNullData
            Next

            'Create the new dataset
            'The optimized data interface is used to load the data, which is faster than setting each point.
            startDataPointindex = trialindex * Graph.PeData.Points
            ' Each trial owns one block of PeData.Points slots in the flat buffer, starting at
            ' trialindex * Points. With 500 points per subset, trial 2 fills slots 1000 to 1499.
            ' Every block has the same length, so the shorter trials must be padded to it.
            lastDataPointindex = Graph.PeData.Points
            ' The two calls load the X and Y arrays into the same block. Both must use the same
            ' start and length so each X value stays paired with its Y value.
            Api.PEvsetEx(Graph.PeSpecial.HObject, 2135, startDataPointindex, lastDataPointindex, tempXcoord, 0)
            Api.PEvsetEx(Graph.PeSpecial.HObject, 2140, startDataPointindex, lastDataPointindex, tempYcoord, 0)

            'If needed, go back re-add proper values to all previous data sets
            If originalPoints < Graph.PeData.Points Then

                ' Earlier blocks start at subindex * Points, so when Points grows every earlier
                ' subset moves. If Points goes from 300 to 500, subset 1 moves from slot 300 to
                ' slot 500. This loop writes each earlier trial again at its new offset, or its
                ' data would be read from the wrong slots.
                For subindex = 0 To Graph.PeData.Subsets - 2
                    'Populate external array buffering into graph data
                    Select Case config.graphCurrentGraphType
                        Case 0 'Speed v. Time
                            For i = 0 To mainForm.TrialData(subindex).procData.Length - 1
                                tempXcoord(i) = mainForm.TrialData(subindex).procTimeLine(i)
                                tempYcoord(i) = mainForm.TrialData(subindex).procData(i)
                            Next
                        Case 1 'Speed v. Dist
                            For i = 0 To mainForm.TrialData(subindex).procData.Length - 1
                                tempXcoord(i) = mainForm.TrialData(subindex).procDist(i)
                                tempYcoord(i) = mainForm.TrialData(subindex).procData(i)
                            Next
                        Case 2 'Dist v. Time
                            For i = 0 To mainForm.TrialData(subindex).procData.Length - 1
                                tempXcoord(i) = mainForm.TrialData(subindex).procTimeLine(i)
                                tempYcoord(i) = mainForm.TrialData(subindex).procDist(i)
                            Next
                        Case 3 'Accel v. Time
                            For i = 0 To mainForm.TrialData(subindex).procData.Length - 1
                                tempXcoord(i) = mainForm.TrialData(subindex).procTimeLine(i)
                                tempYcoord(i) = mainForm.TrialData(subindex).procAccel(i)
                            Next
                        Case 4 'Accel v. Dist
                            For i = 0 To mainForm.TrialData(subindex).procData.Length - 1
                                tempXcoord(i) = mainForm.TrialData(subindex).procDist(i)
                                tempYcoord(i) = mainForm.TrialData(subindex).procAccel(i)
                            Next
                    End Select

                    'Place tracer points in all other points
                    For i = mainForm.TrialData(subindex).procData.Length To Graph.PeData.Points - 1
                        tempXcoord(i) = SysConfigModule.graphNullData
                        tempYcoord(i) = SysConfigModule.graphNullData
                    Next

                    'Load the external data into the graph buffer
                    startDataPointindex = subindex * Graph.PeData.Points
                    lastDataPointindex = Graph.PeData.Points
                    Api.PEvsetEx(Graph.PeSpecial.HObject, 2135, startDataPointindex, lastDataPointindex, tempXcoord, 0)
                    Api.PEvsetEx(Graph.PeSpecial.HObject, 2140, startDataPointindex, lastDataPointindex, tempYcoord, 0)

                Next

            End If

            'Verify and initialize datasubset data or properties
            AddSubsetInfo(trialindex)

            'Position the Table Annotation
            Graph.PeAnnotation.Table.Y -= graphLegendLineSize
            ' After the row for the new trial is added, the table moves up one line so its bottom
            ' edge stays where it was. It is clamped so its top stays inside the graph.
            If Graph.PeAnnotation.Table.Y < rectGraph.Top Then
                Graph.PeAnnotation.Table.Y = rectGraph.Top
            ElseIf Graph.PeAnnotation.Table.Y > rectGraph.Bottom Then
                Graph.PeAnnotation.Table.Y = rectGraph.Bottom - 25
            End If

            BuildLegend()

            'Make these changes "stick" and refresh graph
            Graph.PeFunction.ReinitializeResetImage()
            Graph.Refresh()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Function

    ''' <summary>
    ''' Initializes the subset properties of a trial in the graph.  
    ''' </summary>
    ''' <param name="trialindex">0-Based index of the Trials object to be added into the graph</param>
    ''' <remarks></remarks>
    Private Sub AddSubsetInfo(ByVal trialindex As Int32)

        Try
            'Initialize the subset legend text
            Graph.PeString.SubsetLabels(trialindex) = mainForm.TrialData(trialindex).fileName

            'Initialize the subset line thickness
            Graph.PePlot.SubsetLineTypes(trialindex) = config.graphCurrentLineThickness

            'Set the subset display mode depending on its selection
            If mainForm.IsThisTrialSelected(trialindex) Then
                ' Only the selection decides the show state here. Hidden trials are set to 0 later
                ' by ShowTrials.
                Graph.PeData.SubsetsToShow(trialindex) = 1
            Else
                Graph.PeData.SubsetsToShow(trialindex) = 2
            End If

            'Initialize the data point symbol setting
            If config.graphCurrentShowSymbols = True Then
                ' Plotting method 17 draws symbols and 0 draws lines only, as in the Show Symbols
                ' menu.
                Graph.PePlot.Methods(trialindex) = CType(17, SGraphPlottingMethods)
            Else
                Graph.PePlot.Methods(trialindex) = CType(0, SGraphPlottingMethods)
            End If

            'Visual distinction between graph trials
            'Initialize the subset colors on the graph
            Select Case trialindex Mod 9
                ' Colours repeat every 9 trials and point types every 4. Trial 10 gets colour 1
                ' and point type 2.
                Case 0
                    Graph.PeColor.SubsetColors(trialindex) = SysConfigModule.graphSubsetColor0
                Case 1
                    Graph.PeColor.SubsetColors(trialindex) = SysConfigModule.graphSubsetColor1
                Case 2
                    Graph.PeColor.SubsetColors(trialindex) = SysConfigModule.graphSubsetColor2
                Case 3
                    Graph.PeColor.SubsetColors(trialindex) = SysConfigModule.graphSubsetColor3
                Case 4
                    Graph.PeColor.SubsetColors(trialindex) = SysConfigModule.graphSubsetColor4
                Case 5
                    Graph.PeColor.SubsetColors(trialindex) = SysConfigModule.graphSubsetColor5
                Case 6
                    Graph.PeColor.SubsetColors(trialindex) = SysConfigModule.graphSubsetColor6
                Case 7
                    Graph.PeColor.SubsetColors(trialindex) = SysConfigModule.graphSubsetColor7
                Case 8
                    Graph.PeColor.SubsetColors(trialindex) = SysConfigModule.graphSubsetColor8
            End Select

            'Further visual distinction between Trials by alternating point types
            Select Case trialindex Mod 4
                Case 0
                    Graph.PePlot.SubsetPointTypes(trialindex) = SysConfigModule.graphSubsetPointType0
                Case 1
                    Graph.PePlot.SubsetPointTypes(trialindex) = SysConfigModule.graphSubsetPointType1
                Case 2
                    Graph.PePlot.SubsetPointTypes(trialindex) = SysConfigModule.graphSubsetPointType2
                Case 3
                    Graph.PePlot.SubsetPointTypes(trialindex) = SysConfigModule.graphSubsetPointType3
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Populates or updates the legend for the graph based on the current settings and values in the graph
    ''' </summary>
    ''' <remarks>Legend setting (Location, Style etc) is pulled from the configuration object and stored in the Config local object.</remarks>
    Friend Sub BuildLegend(Optional ByVal style As Int32 = 9999)

        ' The value 9999 means "use the stored style". Any other value is both applied and saved
        ' to config.graphCurrentLegendStyle.
        Dim i As Int32
        Try

            'Set the legend style
            If style = 9999 Then
                ' With fewer than two points the style is forced to none. The forced value is set
                ' after the config write, so the saved style is kept for when data arrives.
                style = config.graphCurrentLegendStyle
            Else
                config.graphCurrentLegendStyle = style
            End If

            'Make sure the style is none if there aren't at least 2 data points in the graph
            If Graph.PeData.Points < 2 Then style = 0

            ' Style codes are 0 none, 1 table on the chart, 2 the control's own legend, 3 a
            ' separate window. Each case hides the other forms of legend, so only one form shows
            ' at a time.
            Select Case style

                Case 1 'Legend type is table 
                    'Hide the on Graph Legend if it is on
                    Graph.PeLegend.Show = False
                    Graph.PeUserInterface.Menu.ShowLegend = MenuControl.Hide
                    Graph.PeUserInterface.Menu.LegendLocation = MenuControl.Hide

                    'Close the legend window if it is open
                    CloseGraphLegendForm()
                    Graph.PeUserInterface.Allow.Customization = True

                    'Reset the current legend table data table
                    Dim showtrials = mainForm.GetNumTrialsToShow
                    Graph.PeAnnotation.Table.Working = 0
                    ' The row count comes from mainForm and the loop below fills a row for each
                    ' trial that GetShowThisTrial accepts. The two must agree, or rows are left
                    ' blank or written past the table end.
                    Graph.PeAnnotation.Table.Rows = showtrials
                    Graph.PeAnnotation.Table.Columns = 2

                    ' The table rows are numbered only over shown trials, so count can be lower
                    ' than the subset index i. A hidden trial leaves no empty row.
                    Dim count As Int32 = 0
                    For i = 0 To Graph.PeData.Subsets - 1
                        If mainForm.GetShowThisTrial(i) Then
                            Graph.PeAnnotation.Table.Text(count, 1) = Graph.PeString.SubsetLabels(i)
                            Graph.PeAnnotation.Table.HotSpot(count, 1) = True

                            ' Column 0 holds the symbol and column 1 the trial name. The symbol
                            ' takes the subset colour only with viewing style 0. Other viewing
                            ' styles draw it in black.
                            If Graph.PeColor.ViewingStyle = CType(0, ViewingStyle) Then
                                Graph.PeAnnotation.Table.Color(count, 0) = Graph.PeColor.SubsetColors(i)
                            Else
                                Graph.PeAnnotation.Table.Color(count, 0) = Color.Black
                            End If

                            ' Symbols cycle through five shapes by subset index, so trial 5
                            ' repeats trial 0's shape. They are used when symbols are on or with
                            ' viewing style 2.
                            If config.graphCurrentShowSymbols Or Graph.PeColor.ViewingStyle = CType(2, ViewingStyle) Then
                                Select Case i Mod 5
                                    Case 0
                                        Graph.PeAnnotation.Table.Type(count, 0) = CType(4, LegendAnnotationType)
                                    Case 1
                                        Graph.PeAnnotation.Table.Type(count, 0) = CType(6, LegendAnnotationType)
                                    Case 2
                                        Graph.PeAnnotation.Table.Type(count, 0) = CType(8, LegendAnnotationType)
                                    Case 3
                                        Graph.PeAnnotation.Table.Type(count, 0) = CType(10, LegendAnnotationType)
                                    Case 4
                                        Graph.PeAnnotation.Table.Type(count, 0) = CType(12, LegendAnnotationType)
                                End Select
                            Else
                                Graph.PeAnnotation.Table.Type(count, 0) = CType(87, LegendAnnotationType)
                            End If

                            count += 1
                        End If

                    Next i

                    Graph.PeAnnotation.Table.Show = True
                    Graph.PeAnnotation.Table.Location = CType(16, SGraphTALocation)
                    Graph.PeAnnotation.Table.Moveable = CType(1, TAMoveable)
                    Graph.PeAnnotation.Table.BackColor = Color.White
                    Graph.PeAnnotation.Table.HeaderRows = 0
                    Graph.PeAnnotation.Table.HeaderColumn = False
                    Graph.PeAnnotation.Table.Border = CType(2, TABorder)
                    Graph.PeAnnotation.Table.TextSize = 85

                    ' The stored fractions are only refreshed while the window is not minimized.
                    If Not (Me.WindowState = FormWindowState.Minimized) Then
                        Graph.PeFunction.Reinitialize()
                        Dim grphRect As Rectangle = Graph.PeFunction.GetRectGraph

                        graphCurrentLegendTableX = (grphRect.Right - Graph.PeAnnotation.Table.X) / grphRect.Right
                        graphCurrentLegendTableY = (grphRect.Bottom - Graph.PeAnnotation.Table.Y) / grphRect.Bottom
                    End If


                Case 2 'Legend is on graph 
                    Graph.PeAnnotation.Table.Show = False
                    'Close the legend window if it is open
                    CloseGraphLegendForm()

                    'Show Subset Legend 
                    For i = 0 To Graph.PeData.Subsets - 1
                        ' Every subset is listed in the on-graph legend, whether it is shown or
                        ' not.
                        Graph.PeLegend.SubsetsToLegend.Item(i) = i
                    Next

                    Graph.PeLegend.Show = True
                    Graph.PeUserInterface.Menu.LegendLocation = MenuControl.Show                'Shows the Legend Location menu item

                Case 3 'Legend is in a separate window

                    Graph.PeAnnotation.Table.Show = False
                    Graph.PeLegend.Show = False
                    Graph.PeUserInterface.Menu.ShowLegend = MenuControl.Hide
                    Graph.PeUserInterface.Menu.LegendLocation = MenuControl.Hide

                    'The graph legend is a Non-modal dialog box
                    BuildGraphLegendForm()
                Case 0 'Legend is set to none

                    Graph.PeAnnotation.Table.Show = False
                    Graph.PeLegend.Show = False
                    Graph.PeUserInterface.Menu.ShowLegend = MenuControl.Hide
                    Graph.PeUserInterface.Menu.LegendLocation = MenuControl.Hide
                    CloseGraphLegendForm()
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Close the Graph Legend window if it exists.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CloseGraphLegendForm()

        Try
            ' The closed form is kept in the field. BuildGraphLegendForm checks IsDisposed and
            ' makes a new one.
            If graphLegend IsNot Nothing Then
                graphLegend.Close()
                mainForm.ShowGraphLegendMenuItem(False)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the average values window, or refreshes it if it is already open.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub BuildAverageValuesForm(ByRef avgdata As GraphAverageDatum)

        Try

            If avgValue Is Nothing Then
                avgValue = New GraphAverageForm(avgdata)
                avgValue.Show()
            Else
                ' A disposed form is replaced with a new one. A live one is restored from
                ' minimized, brought forward and refilled.
                If avgValue.IsDisposed Then
                    avgValue = New GraphAverageForm(avgdata)
                    avgValue.Show()
                Else 'If the average object already exists than refresh the table values 
                    avgValue.WindowState = FormWindowState.Normal 'Command needed if the window is minimized.
                    avgValue.Activate()
                    avgValue.PopulateAverageValuesForm(avgdata)
                End If

            End If


        Catch ex As Exception
            log.LogException(ex)
        End Try


    End Sub
    ''' <summary>
    ''' Shows the graph legend window, or refreshes it if it is already open.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub BuildGraphLegendForm()
        Try
            If graphLegend Is Nothing Then
                graphLegend = New GraphLegendForm(mainForm)
                graphLegend.Show()
                'Insert Show Legend in View menu item
                mainForm.ShowGraphLegendMenuItem(True)
            Else
                ' The same rule as the average form: a disposed window is rebuilt, a live one is
                ' restored and refilled.
                If graphLegend.IsDisposed Then
                    graphLegend = New GraphLegendForm(mainForm)
                    graphLegend.Show()
                    'Insert Show Legend in View menu item
                    mainForm.ShowGraphLegendMenuItem(True)
                Else
                    'If the legend object already exists than refresh the table values 
                    graphLegend.WindowState = FormWindowState.Normal 'Command needed if the window is minimized.
                    graphLegend.Activate()
                    graphLegend.PopulateGraphLegendForm()
                End If

            End If


        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
#End Region

#Region "Zoom and Menu Modification Methods"
    ''' <summary>
    ''' Selects a trial, or edits the titles when a title is clicked
    ''' </summary>
    Private Sub Graph_MouseClick1(sender As Object, e As MouseEventArgs) Handles Graph.MouseClick
        ' Only the left button is handled, and clicks are ignored in read-coordinates mode so that
        ' moving the cursor does not change the selection.
        Try
            If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub 'Only get the left mouse click
            If ReadCoordinatesActive = True Then Exit Sub       'This value is set to "True" if "Read Coordinates mode" is active
            Dim hotspot As Structs.HotSpotData
            Graph.PeFunction.GetHotSpot(e.Location.X, e.Location.Y)
            hotspot = Graph.PeFunction.GetHotSpotData
            Select Case hotspot.Type
                Case CType(1, HotSpotType), CType(5, HotSpotType), CType(23, HotSpotType)
                    ' A negative Data1 does not point at a trial, so the click is ignored.
                    If hotspot.Data1 < 0 Then Exit Select 'Ensure the selection is not arbitrarily off the graph
                    HandleSelectionHotSpot(hotspot.Data1, hotspot.Type)
                ' These hotspot types open the title editor.
                Case CType(11, HotSpotType), CType(13, HotSpotType) To CType(16, HotSpotType)
                    mainForm.GraphEditTitle()
            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Switches to "Edit Trial" graph mode when a trial is double clicked
    ''' </summary>
    Private Sub Graph_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Graph.MouseDoubleClick
        ' Double-clicking a trial hotspot of the same types as a single click opens graph edit
        ' mode. Unlike the single click, this also runs in read-coordinates mode.
        Try
            Dim hotspot As Structs.HotSpotData
            Graph.PeFunction.GetHotSpot(e.Location.X, e.Location.Y)
            hotspot = Graph.PeFunction.GetHotSpotData
            Select Case hotspot.Type
                Case CType(1, HotSpotType), CType(5, HotSpotType), CType(23, HotSpotType)
                    mainForm.EditGraphMode()
            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Captures the hotspot information under the mouse
    ''' </summary>
    Private Sub Graph_MouseMove(sender As Object, e As MouseEventArgs) Handles Graph.MouseMove
        Dim hotspot As Structs.HotSpotData
        Try

            'Capture the current hotspot information
            Graph.PeFunction.GetHotSpot(e.Location.X, e.Location.Y)
            hotspot = Graph.PeFunction.GetHotSpotData

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Calculates the average values of the trials within the zoom selection
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Graph_PeZoomIn(sender As Object, e As EventArgs) Handles Graph.PeZoomIn
        ' Averages are only computed while ZoomSelectionMode is False and read-coordinates mode is
        ' off. That is the ALT zoom set up in GraphForm_KeyDown. An ordinary zoom leaves here at
        ' once.
        Try
            'If Graph is Zoom Selection mode or 'Read Coordinates' mode, exit without updating the average values
            If ZoomSelectionMode = True Or ReadCoordinatesActive = True Then Exit Sub

            'Preliminary check to rule out bad data
            If Graph.PeData.Points < 2 Then Exit Sub

            'Retrieve the start and end data coordinates from the zoom box region
            Graph.PeAnnotation.Show = True

            Dim xCoordMin As Single = CType(Graph.PeGrid.Zoom.MinX, Single)
            Dim xCoordMax As Single = CType(Graph.PeGrid.Zoom.MaxX, Single)
            Dim yCoordMin As Single = CType(Graph.PeGrid.Zoom.MinY, Single)
            Dim yCoordMax As Single = CType(Graph.PeGrid.Zoom.MaxY, Single)

            ' Three annotations are placed at the corners of the zoom box, using the box edges
            ' read just above.
            Graph.PeAnnotation.Graph.Y(0) = yCoordMax
            Graph.PeAnnotation.Graph.X(0) = xCoordMin
            Graph.PeAnnotation.Graph.Type(0) = 46
            Graph.PeAnnotation.Graph.Y(1) = yCoordMin
            Graph.PeAnnotation.Graph.X(1) = xCoordMax
            Graph.PeAnnotation.Graph.Type(1) = 47

            Graph.PeAnnotation.Graph.Y(2) = yCoordMax
            Graph.PeAnnotation.Graph.X(2) = xCoordMin
            Graph.PeAnnotation.Graph.Type(2) = 53
            Graph.PeAnnotation.Graph.Color(2) = Color.Green

            '==================================================
            'Code to find the avg values of the subsets  

            Dim ix, jx As Integer
            Dim actualdatapointsincluded As Integer = 0
            ' The average datum is sized to the full subset count, so Avgs(ix) lines up with
            ' subset ix.
            Dim count As Integer = Graph.PeData.Subsets
            Dim avg As Single
            Dim sum As Single = 0

            Dim avgDatum As New GraphAverageDatum
            avgDatum.ResizeGraphAverageDatum(count)
            avgDatum.XUnits = GetXAxisUnits()
            avgDatum.YUnits = GetYAxisUnits()
            avgDatum.Title = "Average " & GetYAxisType()
            avgDatum.StartX = xCoordMin
            avgDatum.EndX = xCoordMax

            ' All subsets are averaged, including hidden ones. The bounds are inclusive on both
            ' axes. If a trial has Y values 10, 20 and 30 inside the box, its average is 20.
            For ix = 0 To Graph.PeData.Subsets - 1
                actualdatapointsincluded = 0
                sum = 0

                For jx = 0 To Graph.PeData.Points - 1

                    'Check to see if the point is within the zoom range
                    If (Graph.PeData.X(ix, jx) >= xCoordMin And Graph.PeData.X(ix, jx) <= xCoordMax) And _
                      (Graph.PeData.Y(ix, jx) >= yCoordMin And Graph.PeData.Y(ix, jx) <= yCoordMax) Then

                        sum += CType(Graph.PeData.Y(ix, jx), Single)
                        actualdatapointsincluded += 1
                    End If
                Next

                If actualdatapointsincluded > 0 Then
                    avg = sum / actualdatapointsincluded

                    avgDatum.Avgs(ix) = avg                                 'Avg
                    avgDatum.TrialNames(ix) = Graph.PeString.SubsetLabels(ix)             'Trial Name

                Else
                    ' A trial with no points inside the box gets graphNullData as its average, and
                    ' its name is left empty.
                    avgDatum.Avgs(ix) = SysConfigModule.graphNullData
                    'Trial name is automatically set to nothing when the data structure is defined
                End If

            Next

            '===================================================

            ZoomSelectionMode = True
            ' After one averaging zoom the mouse goes back to normal two-axis zoom. The next
            ' averaging zoom needs ALT pressed again.
            Graph.PeUserInterface.Allow.Zooming = AllowZooming.HorzAndVert     'Allows both horizontal and vertical zoom
            Graph.PeUserInterface.Allow.ZoomStyle = CType(0, ZoomStyle)
            Graph.PeUserInterface.Allow.ZoomInterfaceOnly = CType(0, ZoomInterfaceOnly)

            'Disable the annotation show AFTER the data is retrieved for the average engine
            Graph.PeAnnotation.Show = False

            'Refresh the graph to get rid of the hotbox around 0th data point. 
            Graph.Refresh()

            BuildAverageValuesForm(avgDatum)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Hides the annotations when the graph is zoomed out
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Graph_PeZoomOut(sender As Object, e As EventArgs) Handles Graph.PeZoomOut

        Try

            Graph.PeAnnotation.Show = False

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Updates the graph menu to represent the new graph type
    ''' </summary>
    ''' <param name="typeindex">The index of the selected Graph type</param>
    ''' <remarks></remarks>
    Friend Sub GraphMenuUpdateGraphType(ByRef typeindex As Int32)
        Try
            Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, gmenu.graphTypeSpeedTimeMenuIndex) = CustomMenuState.UnChecked
            Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, gmenu.graphTypeSpeedDistMenuIndex) = CustomMenuState.UnChecked
            Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, gmenu.graphTypeDistTimeMenuIndex) = CustomMenuState.UnChecked
            Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, gmenu.graphTypeAccelTimeMenuIndex) = CustomMenuState.UnChecked
            Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, gmenu.graphTypeAccelDistMenuIndex) = CustomMenuState.UnChecked
            ' The graph type submenu is one-based and the type codes are zero-based. Type 2 (Dist
            ' v. Time) is submenu item 3. The menu handler below subtracts 1 in the same way.
            Graph.PeUserInterface.Menu.CustomMenuState(gmenu.graphTypeMenuIndex, typeindex + 1) = CustomMenuState.Checked

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Grabs the clicked menu items from the Graph and allows the user to set the appropriate values.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Graph_PeCustomMenu_Click(ByVal sender As Object, ByVal e As CustomMenuEventArgs) Handles Graph.PeCustomMenu

        Dim i As Int32

        Try
            Select Case e.MenuIndex
                Case gmenu.editTrialMenuIndex
                    Select Case e.SubmenuIndex
                        Case gmenu.editTrialGraphModeMenuIndex
                            mainForm.EditGraphMode()
                        Case gmenu.editTrialTableModeMenuIndex
                            mainForm.EditTableMode()
                    End Select
                Case gmenu.deleteSelectedMenuIndex
                    Select Case e.SubmenuIndex
                        Case gmenu.deleteSelectedGraphMenuIndex
                            mainForm.DeleteSelectedFromGraph(mainForm.Trials.GetSelectedArray())
                        Case gmenu.deleteSelectedMemoryMenuIndex
                            mainForm.DeleteSelectedFromMemory(mainForm.Trials.GetSelectedArray(), False)
                        Case gmenu.deleteSelectedDiskMenuIndex
                            mainForm.DeleteSelectedFromDisk(mainForm.Trials.GetSelectedArray())
                    End Select
                Case gmenu.ReadCoordinatesMenuIndex
                    mainForm.ReadCoordinates()
                Case gmenu.graphTypeMenuIndex
                    Dim indexi As Int32 = e.SubmenuIndex - 1
                    GraphMenuUpdateGraphType(indexi)
                    ' The graph type is only changed when it differs from the current one. The
                    ' check mark is updated either way.
                    If e.SubmenuIndex - 1 <> mainForm.GrphConfig.graphCurrentGraphType Then
                        mainForm.ChangeGraphType(e.SubmenuIndex - 1)
                    End If
                Case gmenu.graphTitlesMenuIndex
                    mainForm.GraphEditTitle()
                Case gmenu.tickMarkMenuIndex
                    Select Case e.SubmenuIndex
                        Case gmenu.tickMarkXAxisMenuIndex  ' Turn Tick Marks for X Axis On or Off
                            ' A checked item maps to tick mark value 0 and an unchecked one to 2.
                            ' InitGraphMenu uses the same rule when it sets the check marks from
                            ' the config.
                            If Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked Then
                                Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.UnChecked
                                Graph.PeGrid.Option.ShowTickMarkX = CType(2, ShowTickMarks)
                                config.graphCurrentTickMarkX = 2
                            Else
                                Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked
                                Graph.PeGrid.Option.ShowTickMarkX = CType(0, ShowTickMarks)
                                config.graphCurrentTickMarkX = 0
                            End If
                        Case gmenu.tickMarkYAxisMenuIndex ' Turn Tick Marks for Y Axis On or Off
                            If Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked Then
                                Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.UnChecked
                                Graph.PeGrid.Option.ShowTickMarkY = CType(2, ShowTickMarks)
                                config.graphCurrentTickMarkY = 2
                            Else
                                Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked
                                Graph.PeGrid.Option.ShowTickMarkY = CType(0, ShowTickMarks)
                                config.graphCurrentTickMarkY = 0
                            End If
                    End Select

                Case gmenu.legendOnChartMenuIndex 'On Chart Option
                    'Set CustomMenuState for each legend position
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.legendNoneMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.legendOnGraphMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.legendOnChartMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.legendInWindowMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked
                    'Set Legend location according to e.SubmenuIndex - 1
                    If config.graphCurrentOnChartLegendLocation <> e.SubmenuIndex - 1 Then
                        config.graphCurrentOnChartLegendLocation = e.SubmenuIndex - 1
                        Graph.PeLegend.Location = CType(config.graphCurrentOnChartLegendLocation, LegendLocation)
                        BuildLegend()
                    End If

                Case gmenu.resetViewMenuIndex
                    Select Case e.SubmenuIndex
                        Case gmenu.resetViewColorsMenuIndex
                            ResetViewColors()
                        Case gmenu.resetViewTextMenuIndex
                            ResetViewText()
                        Case gmenu.resetViewAllMenuIndex
                            ResetViewAll()
                    End Select
                    ' The legend is rebuilt after any reset because the viewing style can change,
                    ' and BuildLegend reads it to choose the symbol colours.
                    BuildLegend()
                Case gmenu.showSymbolsMenuIndex
                    ' Symbols on means plotting method 17 and off means 0, as in AddSubsetInfo.
                    ' The legend is rebuilt because the table's symbol column depends on
                    ' graphCurrentShowSymbols.
                    If Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked Then
                        'Only one submenu for Show Symbols, a short cut for shutting off
                        For i = 0 To Graph.PeData.Subsets - 1
                            Graph.PePlot.Methods(i) = CType(0, SGraphPlottingMethods)  ' Points OFF
                        Next
                        Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.UnChecked
                        config.graphCurrentShowSymbols = False
                    Else
                        'Only one submenu for Show Symbols, a short cut for turning on
                        For i = 0 To Graph.PeData.Subsets - 1
                            Graph.PePlot.Methods(i) = CType(17, SGraphPlottingMethods)  ' Points ON
                        Next
                        Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked
                        config.graphCurrentShowSymbols = True
                    End If
                    BuildLegend()

                Case gmenu.legendMenuIndex
                    'Set CustomMenuState for each legend position
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.legendNoneMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.legendOnGraphMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.legendOnChartMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.legendInWindowMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked

                    ' Legend submenu item n maps to legend style n - 1. Nothing is rebuilt when
                    ' the style does not change.
                    If config.graphCurrentLegendStyle <> e.SubmenuIndex - 1 Then
                        config.graphCurrentLegendStyle = e.SubmenuIndex - 1
                        BuildLegend()
                    End If

                Case gmenu.qualityMenuIndex
                    'Set CustomMenuState for each quality mode
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.qualityGoodMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.qualityBetterMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.qualityBestMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked

                    config.graphCurrentRenderingSytle = e.SubmenuIndex - 1
                    'Set global variable to modify quality mode
                    Select Case e.SubmenuIndex
                        Case gmenu.qualityGoodMenuIndex
                            config.graphCurrentRenderingSytle = 0
                        Case gmenu.qualityBetterMenuIndex
                            config.graphCurrentRenderingSytle = 1
                        Case gmenu.qualityBestMenuIndex
                            config.graphCurrentRenderingSytle = 2
                    End Select
                    'Change the quality mode here
                    Graph.PeConfigure.RenderEngine = config.graphCurrentRenderingSytle
                    ' The image is rebuilt so the new render engine takes effect straight away.
                    Graph.PeFunction.ReinitializeResetImage()

                Case gmenu.lineSizeMenuIndex
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.lineSizeFineMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.lineSizeNormalMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.lineSizeBoldMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.lineSizeUltraBoldMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked
                    'Change all the trials to  this setting
                    For i = 0 To Graph.PeData.Subsets - 1
                        ' Menu item to line type: Fine 0, Normal 9, Bold 10, Ultra Bold 6.
                        ' InitGraphMenu and AddSubsetInfo read the same codes from
                        ' graphCurrentLineThickness, so all three must change together.
                        Select Case e.SubmenuIndex
                            Case gmenu.lineSizeFineMenuIndex
                                Graph.PePlot.SubsetLineTypes(i) = CType(0, LineType)
                            Case gmenu.lineSizeNormalMenuIndex
                                Graph.PePlot.SubsetLineTypes(i) = CType(9, LineType)
                            Case gmenu.lineSizeBoldMenuIndex
                                Graph.PePlot.SubsetLineTypes(i) = CType(10, LineType)
                            Case gmenu.lineSizeUltraBoldMenuIndex
                                Graph.PePlot.SubsetLineTypes(i) = CType(6, LineType)
                        End Select
                    Next

                    Select Case e.SubmenuIndex
                        Case gmenu.lineSizeFineMenuIndex
                            config.graphCurrentLineThickness = 0
                        Case gmenu.lineSizeNormalMenuIndex
                            config.graphCurrentLineThickness = 9
                        Case gmenu.lineSizeBoldMenuIndex
                            config.graphCurrentLineThickness = 10
                        Case gmenu.lineSizeUltraBoldMenuIndex
                            config.graphCurrentLineThickness = 6
                    End Select

                Case gmenu.pointSizeMenuIndex
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.pointSizeMicroMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.pointSizeSmallMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.pointSizeMediumMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, gmenu.pointSizeLargeMenuIndex) = CustomMenuState.UnChecked
                    Graph.PeUserInterface.Menu.CustomMenuState(e.MenuIndex, e.SubmenuIndex) = CustomMenuState.Checked

                    ' Menu item to point size: Micro 3, Small 0, Medium 1, Large 2. This must
                    ' match the mapping in InitGraphMenu.
                    Select Case e.SubmenuIndex
                        Case gmenu.pointSizeMicroMenuIndex
                            Graph.PePlot.PointSize = CType(3, PointSize)
                            config.graphCurrentPointSize = 3
                        Case gmenu.pointSizeSmallMenuIndex
                            Graph.PePlot.PointSize = CType(0, PointSize)
                            config.graphCurrentPointSize = 0
                        Case gmenu.pointSizeMediumMenuIndex
                            Graph.PePlot.PointSize = CType(1, PointSize)
                            config.graphCurrentPointSize = 1
                        Case gmenu.pointSizeLargeMenuIndex
                            Graph.PePlot.PointSize = CType(2, PointSize)
                            config.graphCurrentPointSize = 2
                    End Select

            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' This method does the heavy lifting of regenerating the entire graph from scratch.  Data is not lost, but the graphing of the data is adjusted
    ''' depending on the settings configured by the user in the system settings group.
    ''' </summary>
    Friend Sub ReBuildGraph()
        Try
            Dim i, y As Int32
            Dim startindex, endindex As Int32
            Dim intTotalTrials, maxTotalPoints As Int32
            Dim tempXcoord() As Single
            Dim tempYcoord() As Single

            'Reset the axis units based on the current graph specifications
            SetAxisLabels()

            'Establishes the baseline for the number of Subsets being recreated in the graph 
            'Establish the current total number of trials being loaded
            intTotalTrials = 0
            For i = 0 To mainForm.TrialData.Length - 1
                If mainForm.TrialData(i).inUse = True Then
                    intTotalTrials += 1
                End If
            Next

            Graph.PeData.Subsets = intTotalTrials

            'Then, establish the total points for all the trials, crucially, the points for the largest trial object or subset
            maxTotalPoints = 0
            ' The point count is the longest timeline among all entries of TrialData, not only
            ' those in use, so every subset block is long enough for any trial.
            For i = 0 To mainForm.TrialData.Length - 1
                If mainForm.TrialData(i).procTimeLine.Length > maxTotalPoints Then
                    maxTotalPoints = mainForm.TrialData(i).procTimeLine.Length
                End If
            Next
            'Trials with less data than the largest one are padded with null data
            Graph.PeData.Points = maxTotalPoints

            'Initialize internal array buffers
            ReDim tempXcoord(Graph.PeData.Points - 1)
            ReDim tempYcoord(Graph.PeData.Points - 1)

            'Loop in and use the large array to take in the data and properly map each of the shorter trial objects to match
            For y = 0 To Graph.PeData.Subsets - 1
                ' Subset y is filled from TrialData(y), and the subset count only counts trials
                ' with inUse set. So this relies on the in-use trials being the first entries of
                ' TrialData.
                Select Case config.graphCurrentGraphType
                    Case 0 'Speed v. Time
                        For i = 0 To mainForm.TrialData(y).procTimeLine.Length - 1
                            tempXcoord(i) = mainForm.TrialData(y).procTimeLine(i)
                            tempYcoord(i) = mainForm.TrialData(y).procData(i)
                        Next
                    Case 1 'Speed v. Dist
                        For i = 0 To mainForm.TrialData(y).procTimeLine.Length - 1
                            tempXcoord(i) = mainForm.TrialData(y).procDist(i)
                            tempYcoord(i) = mainForm.TrialData(y).procData(i)
                        Next
                    Case 2 'Dist v. Time
                        For i = 0 To mainForm.TrialData(y).procTimeLine.Length - 1
                            tempXcoord(i) = mainForm.TrialData(y).procTimeLine(i)
                            tempYcoord(i) = mainForm.TrialData(y).procDist(i)
                        Next
                    Case 3 'Accel v. Time
                        For i = 0 To mainForm.TrialData(y).procTimeLine.Length - 1
                            tempXcoord(i) = mainForm.TrialData(y).procTimeLine(i)
                            tempYcoord(i) = mainForm.TrialData(y).procAccel(i)
                        Next
                    Case 4 'Accel v. Dist
                        For i = 0 To mainForm.TrialData(y).procTimeLine.Length - 1
                            tempXcoord(i) = mainForm.TrialData(y).procDist(i)
                            tempYcoord(i) = mainForm.TrialData(y).procAccel(i)
                        Next
                End Select

                'Place tracer points in all other points
                For i = mainForm.TrialData(y).procTimeLine.Length To Graph.PeData.Points - 1
                    ' Here the padding starts at procTimeLine.Length, while AddTrial pads from
                    ' procData.Length. Both paths assume the two arrays of a trial have the same
                    ' length.
                    tempXcoord(i) = SysConfigModule.graphNullData
                    tempYcoord(i) = SysConfigModule.graphNullData
                Next

                'Load the external data into the graph buffer
                startindex = y * Graph.PeData.Points
                endindex = Graph.PeData.Points
                Api.PEvsetEx(Graph.PeSpecial.HObject, 2135, startindex, endindex, tempXcoord, 0)
                Api.PEvsetEx(Graph.PeSpecial.HObject, 2140, startindex, endindex, tempYcoord, 0)

                'Verify and initialize datasubset data or properties
                AddSubsetInfo(y)

            Next

            'This dataset still needs to be initialized to the show the proper dataset
            ShowTrials(True)
            Graph.PeFunction.ReinitializeResetImage()

        Catch ex As Exception
            log.LogException(ex)
        End Try

        ' The refresh sits outside the Try block, so the graph is repainted even when the rebuild
        ' stopped part way.
        Graph.Refresh()

    End Sub
    ''' <summary>
    ''' Selects a specific trial in the graph.
    ''' </summary>
    ''' <param name="trialindex">The 0-based index of the object to select. A value of 9999 indicates all Trials</param>
    ''' <param name="value">Selects the graph if True, otherwise it removes it from the list.</param>
    ''' <remarks></remarks>
    Friend Sub SelectTrial(trialindex As Int32, value As Boolean)

        Try

            ' The value 9999 selects or clears every trial. In that case only the markers change,
            ' and the show states are left as they are.
            If trialindex <> 9999 Then
                'Determine if the line should be marked as selected.
                If value Then
                    'Clear out the random subsets in the graph
                    Graph.PeData.RandomSubsetsToGraph.Clear()
                    'Mark the line as selected since value is true
                    MarkSubset(1, trialindex)

                    'Determine if the individual line should turn on highlighted mode. 
                    For SbSt = 0 To Graph.PeData.Subsets - 1
                        ' Show states used throughout this class: 1 is shown and selected, 2 is
                        ' shown but not selected, 0 is hidden. Selecting one trial sets it to 1
                        ' and every other shown trial to 2.
                        If mainForm.GetShowThisTrial(SbSt) = True Then
                            If SbSt = trialindex Then
                                Graph.PeData.SubsetsToShow(SbSt) = 1
                            Else
                                Graph.PeData.SubsetsToShow(SbSt) = 2
                            End If
                        Else
                            Graph.PeData.SubsetsToShow(SbSt) = 0
                        End If
                    Next
                Else
                    ' Clearing a selection keeps the trial visible as unselected, unless it is
                    ' hidden in the trial list.
                    MarkSubset(2, trialindex)

                    If mainForm.GetShowThisTrial(trialindex) = True Then
                        Graph.PeData.SubsetsToShow(trialindex) = 2
                    Else
                        Graph.PeData.SubsetsToShow(trialindex) = 0
                    End If
                End If

            Else
                'Select all trials
                If value Then
                    MarkSubset(1, SysConfigModule.SelectAllTrials)
                Else
                    MarkSubset(2, SysConfigModule.SelectAllTrials)
                End If
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Mark a series of subsets as selected or not selected on the Graph and Chart Legend
    ''' </summary>
    ''' <param name="marktype">1=Marked 2=UnMarked</param>
    ''' <remarks></remarks>
    Friend Sub MarkSubset(marktype As Int32, Optional trialindex As Int32 = 9999)

        ' A trialindex of 9999 applies the mark to every subset, from 0 to Subsets - 1. Any other
        ' value applies it to that one subset only.
        Dim f, SetToIndex As Int32   'Two temporary values to toggle whether to include all trials or just a specific trial for the selection.

        Try
            'Handles switching between selecting and unselecting trials
            If trialindex <> 9999 Then
                f = trialindex
                SetToIndex = trialindex                     'Sets visibility of a specific subset in the graph
            Else
                f = 0
                SetToIndex = Graph.PeData.Subsets - 1       'Sets visibility of all subsets in the graph

            End If

            'Set the plotting methods FIRST and then the point types. (This is important)
            With Graph
                For i = f To SetToIndex
                    ' Mark type 1 turns on symbols and gives legend symbols the even point types 2
                    ' to 10, chosen by index mod 5. Mark type 2 either turns symbols off, or, when
                    ' symbols are on for all trials, switches to the odd types 3 to 11.
                    Select Case marktype
                        Case 1
                            'Turn on Markers
                            Graph.PePlot.Methods(i) = CType(17, SGraphPlottingMethods)
                            'Define the type of marker based on index, 5 difference types
                            Select Case i Mod 5
                                Case 0
                                    Graph.PeLegend.SubsetPointTypes(i) = CType(2, PointType)
                                Case 1
                                    Graph.PeLegend.SubsetPointTypes(i) = CType(4, PointType)
                                Case 2
                                    Graph.PeLegend.SubsetPointTypes(i) = CType(6, PointType)
                                Case 3
                                    Graph.PeLegend.SubsetPointTypes(i) = CType(8, PointType)
                                Case 4
                                    Graph.PeLegend.SubsetPointTypes(i) = CType(10, PointType)
                            End Select
                        Case 2
                            'Turn off Markers
                            If config.graphCurrentShowSymbols = False Then  'Determine whether to completely turn all markers off.
                                Graph.PePlot.Methods(i) = CType(0, SGraphPlottingMethods)
                            Else
                                'Change markers for only this trial
                                'Define the type of marker based on index, 5 difference types
                                Select Case i Mod 5
                                    Case 0
                                        Graph.PePlot.SubsetPointTypes(i) = CType(3, PointType)
                                    Case 1
                                        Graph.PePlot.SubsetPointTypes(i) = CType(5, PointType)
                                    Case 2
                                        Graph.PePlot.SubsetPointTypes(i) = CType(7, PointType)
                                    Case 3
                                        Graph.PePlot.SubsetPointTypes(i) = CType(9, PointType)
                                    Case 4
                                        Graph.PePlot.SubsetPointTypes(i) = CType(11, PointType)
                                End Select
                            End If
                    End Select
                Next

            End With

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Updates the legend text of a trial in the graph.
    ''' </summary>
    ''' <remarks></remarks>
    Sub UpdateTrialName(ByVal trialindex As Int32)
        Try
            Graph.PeString.SubsetLabels(trialindex) = mainForm.TrialData(trialindex).fileName
            ' The legend table copies the subset labels when it is built, so it must be rebuilt to
            ' show a renamed trial.
            BuildLegend()
            Graph.Refresh()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Friend Sub SetSelectedMenuItem(ByVal state As Boolean)
        Try
            ' Per the comments below, menu state 0 shows the Delete Selected item and 1 hides it.
            If state Then
                'Set delete selected menu item to visible
                Graph.PeUserInterface.Menu.CustomMenu(gmenu.deleteSelectedMenuIndex, 0) = CType(0, CustomMenu)
            Else
                'Set delete selected menu item to hidden
                Graph.PeUserInterface.Menu.CustomMenu(gmenu.deleteSelectedMenuIndex, 0) = CType(1, CustomMenu)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Apply
    ''' </summary>
    Friend Sub ApplyGraphTextSettings(ByRef textsettings As GraphTextDatum)
        Try
            'Set the Graph Title
            Graph.PeString.MainTitle = textsettings.graphCurrentMainTitle
            Graph.PeFont.MainTitle.Bold = textsettings.graphCurrentMainBold
            Graph.PeFont.MainTitle.Italic = textsettings.graphCurrentMainItalic
            Graph.PeFont.MainTitle.Underline = textsettings.graphCurrentMainUnderline
            Graph.PeFont.MainTitle.Font = textsettings.graphCurrentMainFont
            Graph.PeFont.SizeTitleCntl = textsettings.graphCurrentGeneralTextSize '20

            'Create a subtitle if called for.
            If Not (textsettings.graphCurrentSubTitle = "" Or textsettings.graphCurrentSubTitle = "||") Then
                ' An empty subtitle or "||" leaves the current subtitle text and its font as they
                ' are. The bottom title follows the same rule.
                Graph.PeString.MultiSubTitles.Item(0) = textsettings.graphCurrentSubTitle
                Graph.PeFont.SubTitle.Bold = textsettings.graphCurrentSubBold
                Graph.PeFont.SubTitle.Italic = textsettings.graphCurrentSubItalic
                Graph.PeFont.SubTitle.Underline = textsettings.graphCurrentSubUnderline
                Graph.PeFont.SubTitle.Font = textsettings.graphCurrentSubFont
                Graph.PeFont.SizeMultiSubTitleCntl = textsettings.graphCurrentSubTitleSize '15
            End If

            'Create a bottom title if called for.
            If Not (textsettings.graphCurrentBottomTitle = "" Or textsettings.graphCurrentBottomTitle = "||") Then
                Graph.PeString.MultiBottomTitles.Item(0) = textsettings.graphCurrentBottomTitle
                Graph.PeFont.SizeMultiBottomTitleCntl = textsettings.graphCurrentBottomTitleSize '10
            End If

            'Sets the interface for Label text.
            Graph.PeFont.SizeAxisLabelCntl = textsettings.graphCurrentAxisLabelSize '20
            Graph.PeFont.Label.Bold = textsettings.graphCurrentAxisLabelBold
            Graph.PeFont.Label.Italic = textsettings.graphCurrentAxisLabelItalic
            Graph.PeFont.Label.Underline = textsettings.graphCurrentAxisLabelUnderline
            Graph.PeFont.Label.Font = textsettings.graphCurrentAxisLabelFont
            ' Text and axis colours always come from the config, not from textsettings.
            Graph.PeColor.Text = Color.FromArgb(config.graphCurrentTextColorInt)
            Graph.PeColor.XAxis = Color.FromArgb(config.graphCurrentXaxisColorInt)
            Graph.PeColor.YAxis = Color.FromArgb(config.graphCurrentYaxisColorInt)

            'Sets the grid style and the border setting.
            Graph.PeGrid.Style = config.graphCurrentGridStyle
            Graph.PeConfigure.BorderTypes = CType(1, TABorder)

            Graph.Refresh()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Friend Sub ApplyGraphTextSettings()
        Try
            'Set the Graph Title
            Graph.PeString.MainTitle = config.graphCurrentMainTitle
            Graph.PeFont.MainTitle.Bold = config.graphCurrentMainBold
            Graph.PeFont.MainTitle.Italic = config.graphCurrentMainItalic
            Graph.PeFont.MainTitle.Underline = config.graphCurrentMainUnderline
            Graph.PeFont.MainTitle.Font = config.graphCurrentMainFont
            Graph.PeFont.SizeTitleCntl = config.graphCurrentGeneralTextSize '20

            'Set the subtitle font.
            Graph.PeFont.SubTitle.Bold = config.graphCurrentSubBold
            Graph.PeFont.SubTitle.Italic = config.graphCurrentSubItalic
            Graph.PeFont.SubTitle.Underline = config.graphCurrentSubUnderline
            Graph.PeFont.SubTitle.Font = config.graphCurrentSubFont

            Graph.PeFont.SizeMultiSubTitleCntl = config.graphCurrentSubTitleSize '15
            ' Unlike the overload above, this writes both titles even when they are empty.
            Graph.PeString.MultiSubTitles.Item(0) = config.graphCurrentSubTitle
            Graph.PeString.MultiBottomTitles.Item(0) = config.graphCurrentBottomTitle
            Graph.PeFont.SizeMultiBottomTitleCntl = config.graphCurrentBottomTitleSize '10
            Graph.PeString.SubTitle = ""

            'Sets the interface for Label text.
            Graph.PeFont.SizeAxisLabelCntl = config.graphCurrentAxisLabelSize '20
            Graph.PeFont.Label.Bold = config.graphCurrentAxisLabelBold
            Graph.PeFont.Label.Italic = config.graphCurrentAxisLabelItalic
            Graph.PeFont.Label.Underline = config.graphCurrentAxisLabelUnderline
            Graph.PeFont.Label.Font = config.graphCurrentAxisLabelFont
            'Sets the color of the graph text and axis
            Graph.PeColor.Text = Color.FromArgb(config.graphCurrentTextColorInt)
            Graph.PeColor.XAxis = Color.FromArgb(config.graphCurrentXaxisColorInt)
            Graph.PeColor.YAxis = Color.FromArgb(config.graphCurrentYaxisColorInt)

            Graph.Refresh()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Friend Sub ApplyGraphDrawingSettings()

        'Sets the interface for the graph
        Try
            'Sets the Color Settings for the interface.
            Graph.PeColor.Desk = Color.FromArgb(config.graphCurrentDeskColorInt)
            Graph.PeColor.GraphForeground = Color.FromArgb(config.graphCurrentGraphForegroundColorInt)
            Graph.PeColor.GraphBackground = Color.FromArgb(config.graphCurrentGraphBackgroundColorInt)
            Graph.PeColor.BitmapGradientMode = CBool(config.graphCurrentBitMapMode)          'Changes the effect of the Bitmap Gradient

            'Sets the Border and 3D look of the interface.
            Graph.PeConfigure.BorderTypes = CType(config.graphCurrentBorderStyle, Enums.TABorder)
            Graph.PeColor.ViewingStyle = CType(config.graphCurrentViewingStyle, Enums.ViewingStyle)
            Graph.PeColor.QuickStyle = CType(config.graphCurrentQuickStyle, Enums.QuickStyle)

            ' Sets the Grid Style and Grid Line Style.
            Graph.PeGrid.Style = CType(config.graphCurrentGridStyle, Enums.GridStyle)
            Graph.PeGrid.InFront = CBool(config.graphCurrentGridInFront)
            Graph.PeGrid.LineControl = CType(config.graphCurrentGridLineControl, Enums.GridLineControl)
            Graph.PeGrid.Option.ShowTickMarkX = config.graphCurrentTickMarkX
            Graph.PeGrid.Option.ShowTickMarkY = config.graphCurrentTickMarkY
            Graph.PeColor.TickColor = Color.FromArgb(config.graphCurrentTickColorInt)

            Graph.Refresh()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' This must mirror ApplyGraphDrawingSettings field for field. Colours are stored as ARGB
    ''' integers and read back with Color.FromArgb.
    ''' </summary>
    Friend Sub SaveGraphDrawingSettings()

        'Stores the interface settings of the graph
        Try
            'Stores the Color Settings for the interface.
            config.graphCurrentDeskColorInt = Graph.PeColor.Desk.ToArgb
            config.graphCurrentGraphForegroundColorInt = Graph.PeColor.GraphForeground.ToArgb
            config.graphCurrentGraphBackgroundColorInt = Graph.PeColor.GraphBackground.ToArgb
            ' CInt(True) is -1 in Visual Basic, and CBool(-1) gives True again, so the flag
            ' survives the trip.
            config.graphCurrentBitMapMode = CInt(Graph.PeColor.BitmapGradientMode)

            'Stores the Border and 3D look of the interface.
            config.graphCurrentBorderStyle = CInt(Graph.PeConfigure.BorderTypes)
            config.graphCurrentViewingStyle = CInt(Graph.PeColor.ViewingStyle)
            config.graphCurrentQuickStyle = CInt(Graph.PeColor.QuickStyle)

            ' Stores the Grid Style and Grid Line Style.
            config.graphCurrentGridStyle = CInt(Graph.PeGrid.Style)
            config.graphCurrentGridInFront = CInt(Graph.PeGrid.InFront)
            config.graphCurrentGridLineControl = CInt(Graph.PeGrid.LineControl)
            config.graphCurrentTickMarkX = Graph.PeGrid.Option.ShowTickMarkX
            config.graphCurrentTickMarkY = Graph.PeGrid.Option.ShowTickMarkY

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' This mirrors the parameterless ApplyGraphTextSettings. Only the first subtitle and bottom
    ''' title lines are stored.
    ''' </summary>
    Friend Sub SaveGraphTextSettings()

        'Stores the text settings of the graph
        Try
            config.graphCurrentMainTitle = Graph.PeString.MainTitle
            config.graphCurrentMainBold = Graph.PeFont.MainTitle.Bold
            config.graphCurrentMainItalic = Graph.PeFont.MainTitle.Italic
            config.graphCurrentMainUnderline = Graph.PeFont.MainTitle.Underline
            config.graphCurrentMainFont = Graph.PeFont.MainTitle.Font
            config.graphCurrentGeneralTextSize = Graph.PeFont.SizeTitleCntl 'GeneralTextSize
            config.graphCurrentSubTitleSize = Graph.PeFont.SizeMultiSubTitleCntl 'subTitleSize
            config.graphCurrentSubBold = Graph.PeFont.SubTitle.Bold
            config.graphCurrentSubItalic = Graph.PeFont.SubTitle.Italic
            config.graphCurrentSubUnderline = Graph.PeFont.SubTitle.Underline
            config.graphCurrentSubFont = Graph.PeFont.SubTitle.Font
            config.graphCurrentSubTitle = Graph.PeString.MultiSubTitles.Item(0) 'SubTitle
            config.graphCurrentBottomTitle = Graph.PeString.MultiBottomTitles.Item(0) 'BottomTitle
            config.graphCurrentBottomTitleSize = Graph.PeFont.SizeMultiBottomTitleCntl 'bottomTitleSize
            config.graphCurrentAxisLabelSize = Graph.PeFont.SizeAxisLabelCntl 'AxisLabelSize
            config.graphCurrentAxisLabelBold = Graph.PeFont.Label.Bold
            config.graphCurrentAxisLabelItalic = Graph.PeFont.Label.Italic
            config.graphCurrentAxisLabelUnderline = Graph.PeFont.Label.Underline
            config.graphCurrentAxisLabelFont = Graph.PeFont.Label.Font
            config.graphCurrentTextColorInt = Graph.PeColor.Text.ToArgb
            config.graphCurrentXaxisColorInt = Graph.PeColor.XAxis.ToArgb
            config.graphCurrentYaxisColorInt = Graph.PeColor.YAxis.ToArgb

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    Private Sub GraphForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            'Initialize the help file calls
            HelpProvider1.HelpNamespace = SysConfigModule.appFilePath & SysConfigModule.helpFileName
            ' F1 on this form opens the help file at the graph topic.
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
            HelpProvider1.SetHelpKeyword(Me, SysConfigModule.helpGraphForm)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphForm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        'Resizing Legend Forms
        'If the current window is minimized OR this is the initialize resize instance, then don't do the below code but return the boolean flag back to false
        Try
            ' The first resize event and any resize to minimized leave the legend in place. Either
            ' one clears initResizeInstance.
            If WindowState = FormWindowState.Minimized Or initResizeInstance = True Then
                initResizeInstance = False
                Exit Sub
            End If
            ' Re-Position the Table Annotation
            AdjustLegendTable()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Apply
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Graph_PePopupMenu(sender As Object, e As EventArgs) Handles Graph.PePopupMenu
        ' Each time the popup menu opens, the legend is rebuilt and the drawing settings are
        ' saved, so changes made through the menu reach the config.
        Try
            BuildLegend()
            SaveGraphDrawingSettings()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' A dragged legend table is stored as fractions of the graph rectangle's right and bottom
    ''' edges. With Right = 560 and X = 420 the fraction is 0.25. AdjustLegendTable turns this back
    ''' into X = 560 - 0.25 * 560 = 420, and into 600 if Right grows to 800.
    ''' </summary>
    Private Sub Graph_PeTAMoved(sender As Object, e As TAMovedEventArgs) Handles Graph.PeTAMoved
        Try
            Graph.PeFunction.Reinitialize()
            Dim grphRect As Rectangle = Graph.PeFunction.GetRectGraph
            'Graph Legend Ratios based on Graph size
            'Only used if Legend is a table and displayed on the Graph
            graphCurrentLegendTableX = (grphRect.Right - Graph.PeAnnotation.Table.X) / grphRect.Right
            ' The Y fraction is also taken against Bottom, so it matches the restore formula in
            ' AdjustLegendTable.
            graphCurrentLegendTableY = (grphRect.Bottom - Graph.PeAnnotation.Table.Y) / grphRect.Bottom
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Moves the legend table back to its stored fractional place after a resize, then keeps it
    ''' inside the graph rectangle.
    ''' </summary>
    Friend Sub AdjustLegendTable()
        Try
            Graph.PeFunction.Reinitialize()
            Dim grphRect As Rectangle = Graph.PeFunction.GetRectGraph


            'Legend Table Information

            'After resizing the form, parse the table legend positional ratio and realign the legend table.

            'Resets the "Legend Table" to its original location
            Graph.PeAnnotation.Table.X = grphRect.Right - (graphCurrentLegendTableX * grphRect.Right)
            'It also resets the location to fit within the desk no matter what if the table annotation window is too far right
            If Graph.PeAnnotation.Table.X < grphRect.Left Then
                ' The table is clamped to the left edge, or pulled back 25 pixels inside the right
                ' edge, so it can always be reached to drag.
                Graph.PeAnnotation.Table.X = grphRect.Left
            ElseIf Graph.PeAnnotation.Table.X > grphRect.Right Then
                Graph.PeAnnotation.Table.X = grphRect.Right - 25
            End If


            'Resets the "Legend Table" to its original location
            Graph.PeAnnotation.Table.Y = grphRect.Bottom - (graphCurrentLegendTableY * grphRect.Bottom)
            'Additionally, checks if the call falls below the bottom of the Graphic Rectangle and resets it back to fit within the desk
            If Graph.PeAnnotation.Table.Y < grphRect.Top Then
                ' The same clamp is applied vertically, using the top edge and 25 pixels inside
                ' the bottom.
                Graph.PeAnnotation.Table.Y = grphRect.Top
            ElseIf Graph.PeAnnotation.Table.Y > grphRect.Bottom Then
                Graph.PeAnnotation.Table.Y = grphRect.Bottom - 25
            End If

            'Set up new line size for Legend fonts
            graphLegendLineSize = (grphRect.Bottom - grphRect.Top) * graphLegendLineSizeRatio

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Friend Sub ShowTrial(trialindex As Int32, value As Boolean)
        Try
            ' Showing a trial clears the random subset list, then shows the trial as selected or
            ' unselected. Hiding it sets state 0. The legend is rebuilt because the table lists
            ' only shown trials.
            If value Then
                'Value is turning trial in chart to VIEW
                'Turn off random graph view mode
                Graph.PeData.RandomSubsetsToGraph.Clear()
                'Break down if trial is selected
                If mainForm.IsThisTrialSelected(trialindex) = True Then
                    Graph.PeData.SubsetsToShow(trialindex) = 1
                Else
                    Graph.PeData.SubsetsToShow(trialindex) = 2
                End If
            Else
                'Hide trial from chart
                Graph.PeData.SubsetsToShow(trialindex) = 0
            End If

            'Rebuild the legend
            BuildLegend()
            Graph.Refresh()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the show state of every subset from the trial list, then rebuilds the legend.
    ''' ReBuildGraph passes True because it refreshes the graph itself.
    ''' </summary>
    Friend Sub ShowTrials(Optional ByVal skipRefresh As Boolean = False)

        Try
            'Show or hide each trial in the chart

            For SbSt = 0 To Graph.PeData.Subsets - 1
                'Break down if trial is selected
                If mainForm.GetShowThisTrial(SbSt) = True Then
                    If mainForm.IsThisTrialSelected(SbSt) = True Then
                        Graph.PeData.SubsetsToShow(SbSt) = 1
                    Else
                        Graph.PeData.SubsetsToShow(SbSt) = 2
                    End If
                Else
                    Graph.PeData.SubsetsToShow(SbSt) = 0
                End If
            Next
            'Rebuild the legend
            BuildLegend()
            If Not (skipRefresh) Then Graph.Refresh()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    Friend Sub SetReadPointMode(ByVal value As Boolean)
        Try
            ' Read-coordinates mode turns off zoom averaging and hands the cursor to the mouse.
            ' The readout labels are filled from the current cursor subset and point.
            If value Then
                'Turn Zoom Selection Mode OFF
                ZoomSelectionMode = False
                'Declare we are in the readpoint mode
                ReadCoordinatesActive = True
                Graph.PeUserInterface.Cursor.Mode = CType(3, CursorMode)
                Graph.PeUserInterface.Cursor.MouseCursorControl = True
                Graph.PeUserInterface.Cursor.PromptStyle = CType(0, CursorPromptStyle)
                'Initialize the values if the object exists
                If mainForm.ReadCoord IsNot Nothing Then
                    'Initialize the values with a default value
                    mainForm.ReadCoord.TrialNameLabel.Text = Graph.PeString.SubsetLabels(Graph.PeUserInterface.Cursor.Subset)
                    mainForm.ReadCoord.XCoordLabel.Text = Graph.PeString.XAxisLabel
                    mainForm.ReadCoord.YCoordLabel.Text = Graph.PeString.YAxisLabel

                    ' With fewer than two points the value labels are left blank. Otherwise values
                    ' show to two decimals, so 12.3456 shows as 12.35.
                    If Graph.PeData.Points < 2 Then
                        mainForm.ReadCoord.XValueLabel.Text = ""
                        mainForm.ReadCoord.YValueLabel.Text = ""
                    Else
                        mainForm.ReadCoord.XValueLabel.Text = Graph.PeData.X(Graph.PeUserInterface.Cursor.Subset, Graph.PeUserInterface.Cursor.Point).ToString("F2")
                        mainForm.ReadCoord.YValueLabel.Text = Graph.PeData.Y(Graph.PeUserInterface.Cursor.Subset, Graph.PeUserInterface.Cursor.Point).ToString("F2")
                    End If
                End If
            Else
                'The "readcoordinates" mode has been closed and the selection mode can be initialized again
                ZoomSelectionMode = True
                ReadCoordinatesActive = False
                Graph.PeUserInterface.Cursor.Mode = CType(0, CursorMode)
                Graph.PeUserInterface.Cursor.MouseCursorControl = False
                Graph.PeUserInterface.Cursor.PromptStyle = CType(0, CursorPromptStyle)
                Graph.PeUserInterface.Cursor.PromptTracking = False
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try


    End Sub
    Private Sub Graph_PeCursorMoved(sender As Object, e As EventArgs) Handles Graph.PeCursorMoved
        'Update info if the user changes the cursored data.

        Try
            ' The readout is only updated when the read-coordinates form exists.
            If mainForm.ReadCoord Is Nothing Then Exit Sub
            'Initialize the values with a default value
            mainForm.ReadCoord.TrialNameLabel.Text = Graph.PeString.SubsetLabels(Graph.PeUserInterface.Cursor.Subset)
            mainForm.ReadCoord.XCoordLabel.Text = Graph.PeString.XAxisLabel
            mainForm.ReadCoord.YCoordLabel.Text = Graph.PeString.YAxisLabel

            'Initialize the values choosen by the user
            mainForm.ReadCoord.XValueLabel.Text = Graph.PeData.X(Graph.PeUserInterface.Cursor.Subset, Graph.PeUserInterface.Cursor.Point).ToString("F2")
            mainForm.ReadCoord.YValueLabel.Text = Graph.PeData.Y(Graph.PeUserInterface.Cursor.Subset, Graph.PeUserInterface.Cursor.Point).ToString("F2")
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    Friend Sub ShowGraphSettingsMenu()
        Try
            'Menu provided most of the settings and presents them to the user
            Dim xPosition As Single = Graph.Location.X + ((Graph.Width * 2) / 3)
            ' The settings menu opens two thirds across and one quarter down the chart control. At
            ' 573 by 448 placed at (10, 13) that is (392, 125).
            Dim yPosition As Single = Graph.Location.Y + (Graph.Height / 4)
            Dim menuPoint As Point = New Point(xPosition, yPosition)
            Graph.PeFunction.Dialog.PopupMenu(CType(xPosition, Int32), CType(yPosition, Int32))
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Hotspot types 1 and 5 give the trial index directly in Data1. For type 23, Data1 is a row of
    ''' the legend table. That table lists only the shown trials, so the row is mapped back to a
    ''' trial below.
    ''' </summary>
    Private Sub HandleSelectionHotSpot(ByVal trialindex As Int32, ByVal HSType As HotSpotType)

        Try
            ' If no checked row matches, the legend row number is used as the trial index
            ' unchanged.
            Dim trialIndex2 As Int32 = trialindex
            'Map the legend table row to the trial if the legend hotspot is selected
            If HSType = CType(23, HotSpotType) Then
                Dim ivar4 As Int32 = 0
                Dim mygrid = mainForm.Trials.DataGridView
                For j = 0 To mygrid.Rows.Count - 1
                    ' The row index is found by counting grid rows whose column 5 is True. For
                    ' example, if rows 0, 2 and 3 are checked, legend row 1 maps to trial 2. This
                    ' only works while column 5 matches the trials that BuildLegend puts in the
                    ' table, in the same order.
                    If mygrid.Rows(j).Cells(5).Value = True Then
                        If ivar4 = trialindex Then 'Select the first point
                            trialIndex2 = j
                            Exit For
                        End If
                        ivar4 += 1
                    End If
                Next

            End If

            'Make ONLY this trial selected
            mainForm.SelectTrial(New Int32() {trialIndex2})

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    Private Sub GraphForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' While ALT is held, the zoom becomes horizontal only with the other zoom style, and
            ' ZoomSelectionMode goes False, so the next zoom is averaged in Graph_PeZoomIn.
            If e.KeyCode = Keys.Menu AndAlso mainForm.GetModKeyState = 2 AndAlso ReadCoordinatesActive = False Then 'The ALT-Key is being pressed
                'Change the zoom Selection mode to zoom in and zoom out 
                ZoomSelectionMode = False
                Graph.PeUserInterface.Allow.Zooming = AllowZooming.Horizontal                       'Allows horizontal zoom
                Graph.PeUserInterface.Allow.ZoomStyle = CType(1, ZoomStyle)
                Graph.PeUserInterface.Allow.ZoomInterfaceOnly = CType(1, ZoomInterfaceOnly)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub GraphForm_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' Releasing ALT restores normal two-axis zoom and hides the zoom box annotations.
            If e.KeyCode = Keys.Menu Then 'The ALT-Key is released
                'Turn ON zoom Selection mode  
                ZoomSelectionMode = True
                Graph.PeUserInterface.Allow.Zooming = AllowZooming.HorzAndVert     'Allows both horizontal and vertical zoom
                Graph.PeUserInterface.Allow.ZoomStyle = CType(0, ZoomStyle)
                Graph.PeUserInterface.Allow.ZoomInterfaceOnly = CType(0, ZoomInterfaceOnly)


                Graph.PeAnnotation.Show = False
                'Refresh the graph to get rid of the hotbox around 0th data point.
                Graph.Refresh()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Apply
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Graph_PeCustomizeDlg(sender As Object, e As EventArgs) Handles Graph.PeCustomizeDlg
        ' After the built-in customize dialog closes, its text and drawing changes are copied into
        ' the config.
        Try
            SaveGraphTextSettings()
            SaveGraphDrawingSettings()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Friend Sub ResetViewColors()
        Try
            ' The config defaults are reloaded and then applied to the control. Nothing changes
            ' unless the box returns OK.
            If MessageBox.Show("This will overwrite the Graph Color and Format settings.  Continue?", "Reset Graph Settings") = DialogResult.OK Then
                config.InitGraphDrawingSettings()
                ApplyGraphDrawingSettings()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Friend Sub ResetViewText()
        Try
            If MessageBox.Show("This will overwrite the Graph Title and Label settings.  Continue?", "Reset Graph Settings") = DialogResult.OK Then
                config.InitGraphTextSettings()
                ApplyGraphTextSettings()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Friend Sub ResetViewAll()
        Try
            If MessageBox.Show("This will overwrite all Graph settings.  Continue?", "Reset Graph Settings") = DialogResult.OK Then
                ' Both groups of config defaults are loaded before either is applied.
                config.InitGraphDrawingSettings()
                config.InitGraphTextSettings()
                ApplyGraphDrawingSettings()
                ApplyGraphTextSettings()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
End Class
