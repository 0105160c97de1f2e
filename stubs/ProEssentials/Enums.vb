' Stand-in for the Gigasoft ProEssentials charting control: a plain replacement written for this project.
' The enums the program uses. Numbers are fixed where the program casts numbers; the stand-in stores
' any Integer given, so values outside the names are kept too.
Namespace Gigasoft.ProEssentials.Enums

    Public Enum AllowZooming
        None = 0
        Horizontal = 1
        Vertical = 2
        HorzAndVert = 3
    End Enum

    ''' <summary>3 puts a square cursor on a data point that the mouse moves.</summary>
    Public Enum CursorMode
        DataSquare = 3
    End Enum

    Public Enum CursorPromptStyle
        None = 0
    End Enum

    Public Enum CustomMenu
        Grayed = 1
        Hide = 2
    End Enum

    ''' <summary>Where a custom item sits in the popup: the built-in items lie between 1 and 2.</summary>
    Public Enum CustomMenuLocation
        BelowSeparator = 2
    End Enum

    Public Enum CustomMenuState
        UnChecked = 0
        Checked = 1
    End Enum

    Public Enum DataPrecision
        TwoDecimals = 2
    End Enum

    Public Enum DefOrientation
        DriverDefault = 0
        Landscape = 1
        Portrait = 2
    End Enum

    Public Enum FontSize
        Large = 0
        Medium = 1
        Small = 2
    End Enum

    Public Enum GridLineControl
        Both = 0
        YAxis = 1
        XAxis = 2
        None = 3
    End Enum

    Public Enum GridStyle
        Thin = 0
        Thick = 1
        Dot = 2
        Dash = 3
    End Enum

    Public Enum HotSpotSize
        Medium = 1
    End Enum

    ''' <summary>What GetHotSpot found; 23 + n is a row of annotation table n.</summary>
    Public Enum HotSpotType
        None = 0
        Subset = 1
        DataPoint = 5
        MainTitle = 11
        MultiSubTitle = 13
        MultiBottomTitle = 14
        YAxisLabel = 15
        XAxisLabel = 16
    End Enum

    ''' <summary>Table symbols: 1 to 12 are the point types plus one; higher values draw a line.</summary>
    Public Enum LegendAnnotationType
        NoSymbol = 0
    End Enum

    Public Enum LegendLocation
        Top = 0
        Bottom = 1
        Left = 2
        Right = 3
    End Enum

    Public Enum LegendStyle
        OneLine = 1
    End Enum

    Public Enum LineType
        ThinSolid = 0
        MediumSolid = 5
    End Enum

    ''' <summary>Which ends of an axis take the manual value instead of the data range.</summary>
    Public Enum ManualScaleControl
        None = 0
        Min = 1
    End Enum

    Public Enum MenuControl
        [Default] = 0
        Show = 1
        Hide = 2
    End Enum

    Public Enum MinimumPointSize
        MediumSmall = 1
    End Enum

    Public Enum PointSize
        Medium = 1
        Large = 2
    End Enum

    Public Enum PointType
        Cross = 1
        Dot = 2
        DotSolid = 3
    End Enum

    Public Enum QuickStyle
        LightInset = 0
    End Enum

    Public Enum RenderEngine
        GdiPlus = 2
    End Enum

    ''' <summary>0 draws lines, 2 points only, 17 points and lines.</summary>
    Public Enum SGraphPlottingMethods
        Line = 0
    End Enum

    ''' <summary>16 places the table by its X/Y pixel position.</summary>
    Public Enum SGraphTALocation
        Pixels = 16
    End Enum

    Public Enum ShowTickMarks
        TicksOutside = 1
        TicksHide = 2
    End Enum

    Public Enum TABorder
        DropShadow = 0
        SingleLine = 1
        NoBorder = 2
    End Enum

    Public Enum TAMoveable
        NotMoveable = 0
    End Enum

    Public Enum TextShadows
        None = 0
    End Enum

    Public Enum ViewingStyle
        Color = 0
        MonoWithSymbols = 2
    End Enum

    ''' <summary>Yes: a drag still raises PeZoomIn but the view does not zoom.</summary>
    Public Enum ZoomInterfaceOnly
        No = 0
        Yes = 1
    End Enum

    Public Enum ZoomStyle
        Ro2Not = 1
    End Enum

End Namespace
