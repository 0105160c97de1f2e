''' <summary>
''' Holds the text and style settings for a graph's main title, subtitle, bottom title and axis
''' labels, stored as mutable Friend fields that other code reads and changes directly. The
''' constructor gives every field its default value, so a new instance is ready to use without
''' further setup. By default the main title and the axis labels are bold and the subtitle is not,
''' nothing is italic or underlined, and every size field starts at 1. The text and both axis colors
''' start black, the subtitle and bottom title start empty, the titles use Times New Roman and the
''' axis labels use Arial.
''' </summary>
Public Class GraphTextDatum

    ' These are a grab bag of strings used for graph display.

    ' graph text
    Friend graphCurrentMainTitle As String 'this is the global title used to generate the graph
    Friend graphCurrentMainBold As Boolean
    Friend graphCurrentMainItalic As Boolean
    Friend graphCurrentMainUnderline As Boolean
    Friend graphCurrentMainFont As String
    Friend graphCurrentGeneralTextSize As Single
    Friend graphCurrentTextColor As System.Drawing.Color
    Friend graphCurrentXaxisColor As System.Drawing.Color
    Friend graphCurrentYaxisColor As System.Drawing.Color

    Friend graphCurrentSubTitle As String 'this is the global sub-title
    Friend graphCurrentSubBold As Boolean
    Friend graphCurrentSubItalic As Boolean
    Friend graphCurrentSubUnderline As Boolean
    Friend graphCurrentSubFont As String
    Friend graphCurrentSubTitleSize As Single

    Friend graphCurrentBottomTitle As String 'this is the bottom title for the graph
    Friend graphCurrentBottomTitleSize As Single

    Friend graphCurrentAxisLabelSize As Single
    Friend graphCurrentAxisLabelBold As Boolean
    Friend graphCurrentAxisLabelItalic As Boolean
    Friend graphCurrentAxisLabelUnderline As Boolean
    Friend graphCurrentAxisLabelFont As String

    Friend Sub New()
        graphCurrentMainTitle = "TelteRex II"
        graphCurrentMainBold = True
        graphCurrentMainItalic = False
        graphCurrentMainUnderline = False
        graphCurrentMainFont = "Times New Roman"
        graphCurrentGeneralTextSize = 1
        graphCurrentTextColor = Color.Black
        graphCurrentXaxisColor = Color.Black
        graphCurrentYaxisColor = Color.Black

        graphCurrentSubTitle = ""
        graphCurrentSubBold = False
        graphCurrentSubItalic = False
        graphCurrentSubUnderline = False
        graphCurrentSubFont = "Times New Roman"
        graphCurrentSubTitleSize = 1

        graphCurrentBottomTitle = ""
        graphCurrentBottomTitleSize = 1

        graphCurrentAxisLabelSize = 1
        graphCurrentAxisLabelBold = True
        graphCurrentAxisLabelItalic = False
        graphCurrentAxisLabelUnderline = False
        graphCurrentAxisLabelFont = "Arial"

    End Sub

End Class
