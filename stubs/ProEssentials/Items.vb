' Stand-in for the Gigasoft ProEssentials charting control: a plain replacement written for this project.
' The property bags behind Pesgo.PeData, PeGrid, ... : they store what they are given and hand it back.
' Reset renews them from their initial values.
Imports Gigasoft.ProEssentials.Enums
Imports Gigasoft.ProEssentials.Structs

Namespace Gigasoft.ProEssentials

    ''' <summary>
    ''' Every bag only stores values; Pesgo reads them again each time it lays out, paints or
    ''' hit-tests, so a change shows at the next repaint, and FunctionItems passes each call
    ''' straight to its owning Pesgo. In PeDataItems, a read past the stored cells gives 0 and a
    ''' write pads the list with zeros up to its cell.
    ''' </summary>
    Public Class PeDataItems
        Public Property Subsets As Integer = 1
        Public Property Points As Integer = 1
        Public Property NullDataValue As Double = -99999
        Public Property NullDataValueX As Double = -99999
        Public Property SubsetByPoint As Boolean
        Public Property Precision As Enums.DataPrecision = Enums.DataPrecision.TwoDecimals
        ''' <summary>0 hidden, otherwise shown (1 shown and selected, 2 shown).</summary>
        Public ReadOnly Property SubsetsToShow As New PeList(Of Integer)(1)
        Public ReadOnly Property RandomSubsetsToGraph As New List(Of Integer)
        ' One flat store per axis, shared with Api.PEvsetEx: cell = subset * Points + point. Changing
        ' Points keeps the cells as they are.
        Friend xs As New List(Of Single), ys As New List(Of Single)

        Public Property X(subset As Integer, point As Integer) As Single
            Get
                Return Cell(xs, subset * Points + point)
            End Get
            Set(value As Single)
                Put(xs, subset * Points + point, value)
            End Set
        End Property
        Public Property Y(subset As Integer, point As Integer) As Single
            Get
                Return Cell(ys, subset * Points + point)
            End Get
            Set(value As Single)
                Put(ys, subset * Points + point, value)
            End Set
        End Property

        Friend Shared Function Cell(a As List(Of Single), i As Integer) As Single
            Return If(i >= 0 AndAlso i < a.Count, a(i), 0)
        End Function
        Friend Shared Sub Put(a As List(Of Single), i As Integer, v As Single)
            If i < 0 Then Return
            While a.Count <= i
                a.Add(0)
            End While
            a(i) = v
        End Sub
        ''' <summary>Point (s, p) unless it is null (NullDataValue in Y, NullDataValueX in X, or not finite).</summary>
        Friend Function GetPt(s As Integer, p As Integer, ByRef x As Double, ByRef y As Double) As Boolean
            x = Cell(xs, s * Points + p)
            y = Cell(ys, s * Points + p)
            Return y <> NullDataValue AndAlso x <> NullDataValueX AndAlso Not Double.IsNaN(x + y) AndAlso Not Double.IsInfinity(x + y)
        End Function
    End Class

    Public Class PeGridItems
        Public Property Style As Enums.GridStyle
        Public Property LineControl As Enums.GridLineControl
        Public Property InFront As Boolean
        Public ReadOnly Property Configure As New ConfigureItems
        Public ReadOnly Property [Option] As New OptionItems
        Public ReadOnly Property Zoom As New ZoomItems

        Public Class ConfigureItems
            Public Property ManualScaleControlX As Enums.ManualScaleControl
            Public Property ManualScaleControlY As Enums.ManualScaleControl
            Public Property ManualMinX As Double
            Public Property ManualMaxX As Double = 1
            Public Property ManualMinY As Double
            Public Property ManualMaxY As Double = 1
        End Class
        Public Class OptionItems
            Public Property ShowTickMarkX As Enums.ShowTickMarks
            Public Property ShowTickMarkY As Enums.ShowTickMarks
            Public Property AxisSizeY As Integer
        End Class
        ''' <summary>The box the user last dragged, in data units.</summary>
        Public Class ZoomItems
            Public Property MinX As Double
            Public Property MaxX As Double
            Public Property MinY As Double
            Public Property MaxY As Double
        End Class
    End Class

    Public Class PeStringItems
        Public Property MainTitle As String = ""
        Public Property SubTitle As String = ""
        Public Property XAxisLabel As String = ""
        Public Property YAxisLabel As String = ""
        Public ReadOnly Property SubsetLabels As New PeList(Of String)("")
        ''' <summary>Each line is "left|center|right" or plain centred text.</summary>
        Public ReadOnly Property MultiSubTitles As New PeList(Of String)("")
        Public ReadOnly Property MultiBottomTitles As New PeList(Of String)("")
    End Class

    Public Class PeUserInterfaceItems
        Public ReadOnly Property Allow As New AllowItems
        Public ReadOnly Property Cursor As New CursorItems
        Public ReadOnly Property Dialog As New DialogItems
        Public ReadOnly Property HotSpot As New HotSpotItems
        Public ReadOnly Property Menu As New MenuItems
        Public ReadOnly Property Scrollbar As New ScrollbarItems

        Public Class AllowItems
            Public Property Customization As Boolean
            Public Property FocalRect As Boolean
            Public Property Popup As Boolean = True
            Public Property Zooming As Enums.AllowZooming
            Public Property ZoomStyle As Enums.ZoomStyle
            Public Property ZoomInterfaceOnly As Enums.ZoomInterfaceOnly
        End Class
        Public Class CursorItems
            Public Property HourGlassThreshold As Integer
            Public Property Mode As Enums.CursorMode
            Public Property MouseCursorControl As Boolean
            Public Property PromptStyle As Enums.CursorPromptStyle
            Public Property PromptTracking As Boolean
            Public Property Subset As Integer
            Public Property Point As Integer
        End Class
        ''' <summary>
        ''' Page1, Page2, Subsets and Style are only stored and no customization dialog is built
        ''' from them, whereas in ProEssentials they choose which pages that dialog offers.
        ''' </summary>
        Public Class DialogItems
            Public Property ExportImageDpi As Integer = 96
            Public Property Page1 As Boolean = True
            Public Property Page2 As Boolean = True
            Public Property Subsets As Boolean = True
            Public Property Style As Boolean = True
        End Class
        ''' <summary>Which kinds of object GetHotSpot reports.</summary>
        Public Class HotSpotItems
            Public Property Size As Enums.HotSpotSize
            Public Property Data As Boolean
            Public Property Title As Boolean
            Public Property MultiSubTitle As Boolean
            Public Property MultiBottomTitle As Boolean
            Public Property Subset As Boolean
            Public Property AxisLabel As Boolean
        End Class
        ''' <summary>
        ''' The built-in item settings are only stored. The custom items make up the popup menu:
        ''' CustomMenuText(i) is "Header|Sub1|Sub2" ("|" alone is a separator).
        ''' </summary>
        Public Class MenuItems
            Public Property BorderType As Enums.MenuControl
            Public Property DataPrecision As Enums.MenuControl
            Public Property DataShadow As Enums.MenuControl
            Public Property FontSize As Enums.MenuControl
            Public Property GridLine As Enums.MenuControl
            Public Property IncludeDataLabels As Enums.MenuControl
            Public Property LegendLocation As Enums.MenuControl
            Public Property MarkDataPoints As Enums.MenuControl
            Public Property Maximize As Enums.MenuControl
            Public Property PlotMethod As Enums.MenuControl
            Public Property QuickStyle As Enums.MenuControl
            Public Property ShowLegend As Enums.MenuControl
            Public Property ViewingStyle As Enums.MenuControl
            Public Property MaxDataPrecision As Integer
            Public ReadOnly Property CustomMenuText As New PeList(Of String)("")
            Public ReadOnly Property CustomMenuLocation As New PeList(Of Enums.CustomMenuLocation)
            Public ReadOnly Property CustomMenuState As New PeTable(Of Enums.CustomMenuState)
            Public ReadOnly Property CustomMenu As New PeTable(Of Enums.CustomMenu)
        End Class
        ''' <summary>
        ''' Both are only stored and no scroll bar appears while zoomed, whereas in ProEssentials
        ''' they add scroll bars for panning a zoomed view.
        ''' </summary>
        Public Class ScrollbarItems
            Public Property ScrollingHorzZoom As Boolean
            Public Property ScrollingVertZoom As Boolean
        End Class
    End Class

    Public Class PeAnnotationItems
        ''' <summary>Shows the graph annotations (the zoom box).</summary>
        Public Property Show As Boolean
        Public ReadOnly Property Graph As New GraphItems
        Public ReadOnly Property Table As New TableItems

        ''' <summary>Type 46/47 are the top-left/bottom-right corners; 48/53 draw the box between them.</summary>
        Public Class GraphItems
            Public ReadOnly Property X As New PeList(Of Double)
            Public ReadOnly Property Y As New PeList(Of Double)
            Public ReadOnly Property [Type] As New PeList(Of Integer)
            Public ReadOnly Property Color As New PeList(Of System.Drawing.Color)(System.Drawing.Color.Black)
        End Class
        ''' <summary>One annotation table placed at pixel X/Y (its top-left corner in client pixels).</summary>
        Public Class TableItems
            Public Property Working As Integer
            Public Property Rows As Integer
            Public Property Columns As Integer
            Public ReadOnly Property Text As New PeTable(Of String)("")
            Public ReadOnly Property HotSpot As New PeTable(Of Boolean)
            Public ReadOnly Property Color As New PeTable(Of System.Drawing.Color)(System.Drawing.Color.Black)
            Public ReadOnly Property [Type] As New PeTable(Of Integer)
            Public Property Show As Boolean
            Public Property Location As Enums.SGraphTALocation
            Public Property Moveable As Enums.TAMoveable
            Public Property BackColor As System.Drawing.Color = System.Drawing.Color.White
            Public Property HeaderRows As Integer
            Public Property HeaderColumn As Boolean
            Public Property Border As Enums.TABorder
            Public Property TextSize As Integer = 100
            Public Property Font As String = "Arial"
            Public Property X As Integer
            Public Property Y As Integer
        End Class
    End Class

    Public Class PeFontItems
        Public Property Fixed As Boolean
        Public Property FontSize As Enums.FontSize = Enums.FontSize.Medium
        Public ReadOnly Property MainTitle As New StyleItems
        Public ReadOnly Property SubTitle As New StyleItems
        Public ReadOnly Property Label As New StyleItems
        ''' <summary>Size factors (1 = normal).</summary>
        Public Property SizeTitleCntl As Single = 1
        Public Property SizeMultiSubTitleCntl As Single = 1
        Public Property SizeMultiBottomTitleCntl As Single = 1
        Public Property SizeAxisLabelCntl As Single = 1

        Public Class StyleItems
            Public Property Bold As Boolean
            Public Property Italic As Boolean
            Public Property Underline As Boolean
            Public Property Font As String = "Arial"
        End Class
    End Class

    Public Class PeColorItems
        Public Property BitmapGradientMode As Boolean
        Public Property Desk As System.Drawing.Color = SystemColors.Control
        Public Property GraphForeground As System.Drawing.Color = System.Drawing.Color.Black
        Public Property GraphBackground As System.Drawing.Color = System.Drawing.Color.White
        Public Property Text As System.Drawing.Color = System.Drawing.Color.Black
        Public Property XAxis As System.Drawing.Color = System.Drawing.Color.Black
        Public Property YAxis As System.Drawing.Color = System.Drawing.Color.Black
        Public Property TickColor As System.Drawing.Color = System.Drawing.Color.Black
        Public Property QuickStyle As Enums.QuickStyle
        Public Property ViewingStyle As Enums.ViewingStyle
        Public ReadOnly Property SubsetColors As New PeList(Of System.Drawing.Color)
    End Class

    Public Class PePlotItems
        Public ReadOnly Property Methods As New PeList(Of Enums.SGraphPlottingMethods)
        Public ReadOnly Property [Option] As New OptionItems
        Public Property PointSize As Enums.PointSize = Enums.PointSize.Medium
        ''' <summary>Per-point symbols, used for the subsets listed in SubsetForPointTypes.</summary>
        Public ReadOnly Property PointTypes As New PeTable(Of Enums.PointType)
        Public ReadOnly Property SubsetForPointTypes As New PeList(Of Integer)(-1)
        Public ReadOnly Property SubsetLineTypes As New PeList(Of Enums.LineType)
        Public ReadOnly Property SubsetPointTypes As New PeList(Of Enums.PointType)(Enums.PointType.DotSolid)

        Public Class OptionItems
            Public Property GradientBars As Integer
            Public Property LineShadows As Boolean
            Public Property SortPlotMethods As Boolean
            Public Property MinimumPointSize As Enums.MinimumPointSize
        End Class
    End Class

    Public Class PeLegendItems
        Public Property Location As Enums.LegendLocation = Enums.LegendLocation.Bottom
        Public Property OneLinePerLegend As Boolean
        Public Property SimplePoint As Boolean
        Public Property SimpleLine As Boolean
        Public Property Show As Boolean
        Public Property Style As Enums.LegendStyle
        Public ReadOnly Property SubsetPointTypes As New PeList(Of Enums.PointType)
        ''' <summary>
        ''' Only stored: the on-graph legend gets one entry per subset, hidden subsets included,
        ''' whereas in ProEssentials this list picks which subsets the legend shows.
        ''' </summary>
        Public ReadOnly Property SubsetsToLegend As New PeList(Of Integer)
    End Class

    Public Class PeConfigureItems
        Public Property AntiAliasGraphics As Boolean
        Public Property AntiAliasText As Boolean
        Public Property PrepareImages As Boolean
        Public Property BorderTypes As Enums.TABorder = Enums.TABorder.SingleLine
        ''' <summary>
        ''' Only stored: drawing always goes through System.Drawing whatever value is set, whereas
        ''' ProEssentials switches its rendering engine by this value.
        ''' </summary>
        Public Property RenderEngine As Enums.RenderEngine
        Public Property TextShadows As Enums.TextShadows
    End Class

    Public Class PeSpecialItems
        Public Property DpiX As Integer
        Public Property DpiY As Integer
        ''' <summary>The handle Api.PEvsetEx maps back to this control.</summary>
        Public ReadOnly Property HObject As IntPtr
        Friend Sub New(h As IntPtr)
            HObject = h
        End Sub
    End Class

    Public Class FunctionItems
        Private ReadOnly g As Pesgo
        Private hot As HotSpotData
        Public ReadOnly Property Dialog As DialogItems
        Public ReadOnly Property Image As ImageItems
        Friend Sub New(owner As Pesgo)
            g = owner
            Dialog = New DialogItems(owner)
            Image = New ImageItems(owner)
        End Sub

        ''' <summary>Clears every setting and all data.</summary>
        Public Sub Reset()
            hot = New HotSpotData
            g.ResetAll()
        End Sub
        Public Sub Reinitialize()
            g.Invalidate()
        End Sub
        Public Sub ReinitializeResetImage()
            g.Invalidate()
        End Sub
        ''' <summary>The plot area in client pixels.</summary>
        Public Function GetRectGraph() As Rectangle
            Return g.RectGraph()
        End Function
        ''' <summary>Hit-tests client pixel (x, y); GetHotSpotData then gives the result.</summary>
        Public Function GetHotSpot(x As Integer, y As Integer) As Boolean
            hot = g.Hit(x, y)
            Return hot.Type <> HotSpotType.None
        End Function
        Public Function GetHotSpotData() As HotSpotData
            Return hot
        End Function
        ''' <summary>Prints the chart on the default printer, without a dialog.</summary>
        Public Sub PrintGraph(width As Integer, height As Integer, orientation As Enums.DefOrientation)
            g.PrintChart(False, width, height, orientation)
        End Sub

        Public Class DialogItems
            Private ReadOnly g As Pesgo
            Friend Sub New(owner As Pesgo)
                g = owner
            End Sub
            ''' <summary>Prints the chart, through the print dialog when showDialog is True.</summary>
            Public Sub Print(showDialog As Boolean, width As Integer, height As Integer)
                g.PrintChart(showDialog, width, height, Enums.DefOrientation.DriverDefault)
            End Sub
            ''' <summary>Shows the chart's popup menu at client pixel (x, y).</summary>
            Public Sub PopupMenu(x As Integer, y As Integer)
                g.ShowMenu(New Point(x, y))
            End Sub
            ''' <summary>Saves the chart as an image file that the user picks.</summary>
            Public Sub Export()
                g.Export()
            End Sub
        End Class

        Public Class ImageItems
            Private ReadOnly g As Pesgo
            Friend Sub New(owner As Pesgo)
                g = owner
            End Sub
            ''' <summary>The chart drawn on a new w x h bitmap at the export DPI (PeUserInterface.Dialog.ExportImageDpi).</summary>
            Public Function BitmapToImage(width As Integer, height As Integer) As Bitmap
                Dim b = g.Snapshot(width, height), dpi = g.PeUserInterface.Dialog.ExportImageDpi
                b.SetResolution(dpi, dpi)
                Return b
            End Function
        End Class
    End Class

End Namespace
