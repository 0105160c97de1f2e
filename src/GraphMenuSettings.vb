' Contains the menu configuration for the graph window.
Public Class GraphMenuSettings

    ' This info is retained so the menu can be re-built if a graph window with a different type of graph opens.
    Friend editTrialMenuIndex As Integer = 0 ' the index number of the menu item or submenu header we're going to change
    ''' <summary>
    ''' Location values in this class are 0, 1 and 3, while the index numbers run from 0 to 16 in
    ''' one sequence across all entries and do not restart when the location changes.
    ''' </summary>
    Friend editTrialMenuLocation As Integer = 0 ' Position 0 is in the top level of the main menu (main menu items have position 0).
    ''' <summary>
    ''' Each text holds a header followed by its sub-items, separated by '|'; splitting this one
    ''' puts Edit Trial at position 0, Graph Mode at 1 and Table Mode at 2, the positions held by
    ''' the item index fields further down.
    ''' </summary>
    Friend editTrialMenuText As String = "Edit Trial|Graph Mode|Table Mode"

    Friend deleteSelectedMenuIndex As Integer = 1
    Friend deleteSelectedMenuLocation As Integer = 0
    Friend deleteSelectedMenuText As String = "Delete Selected Trial(s)|From Graph|From Memory|From Disk"

    Friend ReadCoordinatesMenuIndex As Integer = 2
    Friend ReadCoordinatesMenuLocation As Integer = 0
    ''' <summary>
    ''' Entries without '|', such as this one, have a header only and no sub-items, so no item index
    ''' field below refers to them.
    ''' </summary>
    Friend ReadcoordinatesMenuText As String = "Read Coordinates"

    Friend separator1MenuIndex As Integer = 3
    Friend separator1MenuLocation As Integer = 0
    ''' <summary>
    ''' Each separator entry's text is a lone '|', which splits into two empty strings and so has no
    ''' header or sub-item names of its own.
    ''' </summary>
    Friend separator1MenuText As String = "|"

    Friend graphTypeMenuIndex As Integer = 4
    Friend graphTypeMenuLocation As Integer = 0
    Friend graphTypeMenuText As String = "Graph Type|Speed-Time|Speed-Distance|Distance-Time|Acceleration-Time|Acceleration-Distance"

    Friend graphTitlesMenuIndex As Integer = 5
    Friend graphTitlesMenuLocation As Integer = 0
    Friend graphTitlesMenuText As String = "Graph Titles"


    Friend separator2MenuIndex As Integer = 6
    Friend separator2MenuLocation As Integer = 0
    Friend separator2MenuText As String = "|"

    Friend tickMarkMenuIndex As Integer = 7
    ''' <summary>
    ''' From here on the location changes to 1 while the index keeps counting on from the previous
    ''' entry, so 7 follows 6.
    ''' </summary>
    Friend tickMarkMenuLocation As Integer = 1
    Friend tickMarkMenuText As String = "Show Tick Marks|X Axis|Y Axis"

    Friend lineSizeMenuIndex As Integer = 8
    Friend lineSizeMenuLocation As Integer = 1
    Friend lineSizeMenuText As String = "Line Width|Fine|Normal|Bold|UltraBold"

    Friend showSymbolsMenuIndex As Integer = 9
    Friend showSymbolsMenuLocation As Integer = 1
    Friend showSymbolsMenuText As String = "Show Point Symbols"

    Friend pointSizeMenuIndex As Integer = 10
    Friend pointSizeMenuLocation As Integer = 1
    Friend pointSizeMenuText As String = "Symbol Size|Micro|Small|Medium|Large"

    Friend separator3MenuIndex As Integer = 11
    Friend separator3MenuLocation As Integer = 1
    Friend separator3MenuText As String = "|"

    Friend resetViewMenuIndex As Integer = 12
    Friend resetViewMenuLocation As Integer = 1
    Friend resetViewMenuText As String = "Reset View|Graph Settings|Text Settings|All Settings"


    Friend separator4MenuIndex As Integer = 13
    Friend separator4MenuLocation As Integer = 1
    Friend separator4MenuText As String = "|"

    Friend legendMenuIndex As Integer = 14
    Friend legendMenuLocation As Integer = 1
    Friend legendMenuText As String = "Legend Type|None|On Graph|On Chart|In Window"


    Friend separator5MenuIndex As Integer = 15
    ''' <summary>
    ''' The last two entries use location 3, and no entry in this class uses location 2.
    ''' </summary>
    Friend separator5MenuLocation As Integer = 3
    Friend separator5MenuText As String = "|"

    Friend qualityMenuIndex As Integer = 16
    Friend qualityMenuLocation As Integer = 3
    Friend qualityMenuText As String = "Graph Quality|Good|Better|Best"

    ' now the actual item index numbers for the items whose checkmarks will be changed
    Friend editTrialGraphModeMenuIndex As Integer = 1
    ''' <summary>
    ''' Item indexes start at 1 because position 0 of each split text is the header, so Table Mode,
    ''' the second name after Edit Trial, takes 2.
    ''' </summary>
    Friend editTrialTableModeMenuIndex As Integer = 2

    Friend deleteSelectedGraphMenuIndex As Integer = 1
    Friend deleteSelectedMemoryMenuIndex As Integer = 2
    Friend deleteSelectedDiskMenuIndex As Integer = 3

    ''' <summary>
    ''' For example, Speed-Time is the first name after Graph Type and takes 1, and
    ''' Acceleration-Distance is the fifth and matches graphTypeAccelDistMenuIndex = 5.
    ''' </summary>
    Friend graphTypeSpeedTimeMenuIndex As Integer = 1
    Friend graphTypeSpeedDistMenuIndex As Integer = 2
    Friend graphTypeDistTimeMenuIndex As Integer = 3
    Friend graphTypeAccelTimeMenuIndex As Integer = 4
    Friend graphTypeAccelDistMenuIndex As Integer = 5

    Friend tickMarkXAxisMenuIndex As Integer = 1
    Friend tickMarkYAxisMenuIndex As Integer = 2

    Friend lineSizeFineMenuIndex As Integer = 1
    Friend lineSizeNormalMenuIndex As Integer = 2
    Friend lineSizeBoldMenuIndex As Integer = 3
    Friend lineSizeUltraBoldMenuIndex As Integer = 4

    Friend pointSizeMicroMenuIndex As Integer = 1
    Friend pointSizeSmallMenuIndex As Integer = 2
    Friend pointSizeMediumMenuIndex As Integer = 3
    Friend pointSizeLargeMenuIndex As Integer = 4

    ''' <summary>
    ''' Index 1 falls on the Graph Settings segment of the reset view text, 2 on Text Settings and 3
    ''' on All Settings.
    ''' </summary>
    Friend resetViewColorsMenuIndex As Integer = 1
    Friend resetViewTextMenuIndex As Integer = 2
    Friend resetViewAllMenuIndex As Integer = 3

    Friend legendNoneMenuIndex As Integer = 1
    Friend legendOnGraphMenuIndex As Integer = 2
    Friend legendOnChartMenuIndex As Integer = 3
    Friend legendInWindowMenuIndex As Integer = 4

    ''' <summary>
    ''' Good, Better and Best sit at positions 1, 2 and 3 of the quality text, matching these
    ''' values.
    ''' </summary>
    Friend qualityGoodMenuIndex As Integer = 1
    Friend qualityBetterMenuIndex As Integer = 2
    Friend qualityBestMenuIndex As Integer = 3

End Class
