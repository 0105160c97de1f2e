''' <summary>
''' Modal dialog that edits the graph's title, subtitle and axis-label text settings and previews
''' each change on the graph as it is made. On load it copies the config values into titledata,
''' snapshots them into savedtitledata, lists the bold-capable font families and pushes titledata
''' into the controls. Each user edit, recognized by the changed control holding focus, updates
''' titledata and hands it straight to main.ApplyGraphTitleSettings. Cancel compares titledata with
''' the snapshot and reapplies the snapshot when they differ. Top and bottom subtitles are each held
''' as one string of three sections separated by '|'.
''' </summary>
Public Class GraphTitleDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Owning form; the constructor takes the config, log and graph from it, and every live update
    ''' goes back through its ApplyGraphTitleSettings.
    ''' </summary>
    Private main As Main
    ''' <summary>
    ''' Source of the values read by LoadTitleData and the object whose InitGraphTextSettings
    ''' refills titledata when all titles are cleared.
    ''' </summary>
    Private config As GraphConfig
    Private graph As Gigasoft.ProEssentials.Pesgo
    ''' <summary>
    ''' Every handler and helper sends caught exceptions here instead of letting them reach the
    ''' user.
    ''' </summary>
    Private log As LogHandler
    ''' <summary>
    ''' Working copy edited by the controls and passed to main.ApplyGraphTitleSettings after each
    ''' change.
    ''' </summary>
    Private titledata As GraphTextDatum
    ''' <summary>
    ''' Snapshot of titledata taken at load, before any edit, so Cancel can put the graph back as it
    ''' was.
    ''' </summary>
    Private savedtitledata As GraphTextDatum
    ''' <summary>
    ''' The last preview Font built by UpdateSubFont, released when the next one replaces it.
    ''' </summary>
    Private subpreviewfont As Font

    ''' <summary>
    ''' The fields are set before InitializeComponent, so log is already available if a control
    ''' event reaches a handler while the designer sets up the controls.
    ''' </summary>
    Friend Sub New(ByRef main As Main)
        Me.main = main
        config = main.GrphConfig
        log = main.log
        graph = main.Graph.Graph
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here: the snapshot is taken from freshly loaded config values, and the font
    ''' lists must be filled before PopulateGraphTitleDialog searches them for the stored family
    ''' names.
    ''' </summary>
    Private Sub GraphTitleDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The wait cursor covers the font enumeration; because every failure inside the Try is
        ' caught and logged, the reset to the default cursor still runs when loading fails.
        Me.Cursor = Cursors.WaitCursor

        Try
            'Initialize the HelpProvider component's properties
            HelpProvider1.HelpNamespace = appFilePath & helpFileName
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
            HelpProvider1.SetHelpKeyword(Me, helpGraphTitleForm)

            'Allocate memory
            titledata = New GraphTextDatum()
            ' Both records are created fresh on each load, so the snapshot and the working copy
            ' are separate objects.
            savedtitledata = New GraphTextDatum()

            'Load the graph title definitions from the config
            LoadTitleData()

            'Copy the title data
            CopyTitleData(titledata, savedtitledata)

            'Populate the comboboxes with fonts available in the system
            MainFontFamilyComboBox.Items.Clear()
            SubFontFamilyComboBox.Items.Clear()
            LabelFontFamilyComboBox.Items.Clear()
            ' Only families that report a Bold style are listed, in the order FontFamily.Families
            ' returns them, and all three lists get identical entries. A stored family missing
            ' from this list is not found later, and its combo shows the first entry instead.
            For Each fontfam As FontFamily In FontFamily.Families
                If fontfam.IsStyleAvailable(FontStyle.Bold) Then
                    MainFontFamilyComboBox.Items.Add(fontfam.Name)
                    SubFontFamilyComboBox.Items.Add(fontfam.Name)
                    LabelFontFamilyComboBox.Items.Add(fontfam.Name)
                End If
            Next

            'Show the current graph title data
            PopulateGraphTitleDialog()
        Catch ex As Exception
            ' A failure is logged and the dialog still opens with whatever controls had already
            ' been set.
            log.LogException(ex)
        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Edits have already been applied to the graph as they were made, so OK only sets
    ''' DialogResult, which closes the modal dialog and leaves the graph in its edited state.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click

        Try
            'Rollback the current title settings when cancel button is clicked, if applicable
            If TitleDataIsEquals(savedtitledata, titledata) = False Then
                ' The snapshot is pushed back to the graph only when the working copy differs from
                ' it; titledata itself keeps the edits.
                main.ApplyGraphTitleSettings(savedtitledata)
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Routes to TextColorBoxClicked, the same path that TextColorButton_Click takes.
    ''' </summary>
    Private Sub TextColorTextBox_DoubleClick(sender As System.Object, e As System.EventArgs)

        Try
            TextColorBoxClicked()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Pushes titledata into the controls, then rebuilds the preview fonts. The Focused checks in
    ''' the change handlers keep these assignments from code from being treated as user edits,
    ''' unless the changed control happens to hold focus. UpdateMainFont and UpdateSubFont run last
    ''' because they read the checkboxes and the combo selection and write them back into titledata.
    ''' </summary>
    Private Sub PopulateGraphTitleDialog()
        Try
            'Set the current title settings to the form's controls.

            Dim idx As Integer = 0
            Dim teststring As String
            'Main font
            For i As Integer = 0 To MainFontFamilyComboBox.Items.Count - 1
                teststring = CType(MainFontFamilyComboBox.Items(i), String)
                If teststring = titledata.graphCurrentMainFont Then
                    idx = i
                    Exit For
                End If
            Next
            MainFontFamilyComboBox.SelectedIndex = idx

            'Sub font
            idx = 0
            ' Same lookup for the subtitle font, which the bottom title boxes share.
            For i As Integer = 0 To SubFontFamilyComboBox.Items.Count - 1
                teststring = CType(SubFontFamilyComboBox.Items(i), String)
                If teststring = titledata.graphCurrentSubFont Then
                    idx = i
                    Exit For
                End If
            Next
            SubFontFamilyComboBox.SelectedIndex = idx

            'Label font
            idx = 0
            ' Same lookup for the axis-label font; no preview in this form uses it, and nothing
            ' here writes it back during population.
            For i As Integer = 0 To LabelFontFamilyComboBox.Items.Count - 1
                teststring = CType(LabelFontFamilyComboBox.Items(i), String)
                If teststring = titledata.graphCurrentAxisLabelFont Then
                    idx = i
                    Exit For
                End If
            Next
            LabelFontFamilyComboBox.SelectedIndex = idx

            'Others
            MainTitleTextBox.Text = titledata.graphCurrentMainTitle
            ' Read up front; the section split below works on these two local copies.
            Dim subtitle As String = titledata.graphCurrentSubTitle
            Dim bottomtitle As String = titledata.graphCurrentBottomTitle
            MainBoldCheckBox.Checked = titledata.graphCurrentMainBold
            MainItalicCheckBox.Checked = titledata.graphCurrentMainItalic
            MainUnderlineCheckBox.Checked = titledata.graphCurrentMainUnderline
            SubBoldCheckBox.Checked = titledata.graphCurrentSubBold
            SubItalicCheckBox.Checked = titledata.graphCurrentSubItalic
            SubUnderlineCheckBox.Checked = titledata.graphCurrentSubUnderline

            'Text style
            GenTextSizeNumUpDown.Value = CType(titledata.graphCurrentGeneralTextSize * 100, Decimal)
            ' Sizes are stored as scale factors and shown as percentages, so 1.0 appears as 100
            ' and 0.85 as 85. A product outside a NumericUpDown's Minimum to Maximum range makes
            ' the assignment throw, and population ends at the catch.
            SubTopSizeNumUpDown.Value = CType(titledata.graphCurrentSubTitleSize * 100, Decimal)
            SubBottomSizeNumUpDown.Value = CType(titledata.graphCurrentBottomTitleSize * 100, Decimal)
            LabelSizeNumUpDown.Value = CType(titledata.graphCurrentAxisLabelSize * 100, Decimal)

            LabelBoldCheckBox.Checked = titledata.graphCurrentAxisLabelBold
            LabelItalicCheckBox.Checked = titledata.graphCurrentAxisLabelItalic
            LabelUnderlineCheckBox.Checked = titledata.graphCurrentAxisLabelUnderline

            'Text color
            TextColorButton.BackColor = titledata.graphCurrentTextColor

            'Label color
            LabelColorButton.BackColor = titledata.graphCurrentXaxisColor

            'Top side title parsing
            Dim maxcharcount As Integer = 0
            ' maxcharcount ends as the length of the left section, centerendidx as the length of
            ' the center section, and rightendidx as the count of every character after the second
            ' '|', further pipes included.
            Dim centerendidx As Integer = 0
            Dim rightendidx As Integer = 0
            Dim curSec As String = "Left"

            ' A stored subtitle has the form left|center|right. For 'A|BC|D' the counts come out
            ' 1, 2 and 1. Remove(1, 5) leaves 'A', Remove(0, 2) gives 'BC|D' and Remove(2, 2)
            ' trims that to 'BC', and Remove(0, 5) leaves 'D'.
            If subtitle <> "" Then
                'First, determine last indexes of each section (Left, Center, Right)
                For Each c As Char In subtitle.ToCharArray
                    ' Each '|' moves on to the next section. Once in Right, pipes count as text,
                    ' so 'A|B|C|D' yields a right section of 'C|D'.
                    Select Case curSec
                        Case "Left"
                            If c = "|" Then
                                curSec = "Center"
                            Else
                                maxcharcount += 1
                            End If
                        Case "Center"
                            If c = "|" Then
                                curSec = "Right"
                            Else
                                centerendidx += 1
                            End If
                        Case "Right"
                            rightendidx += 1
                    End Select
                Next
                Dim leftStr As String = subtitle.Remove(maxcharcount, subtitle.Length - maxcharcount)
                ' This step needs at least one '|' in the string. With none, maxcharcount equals
                ' the length, removing length+1 characters throws, and control goes to the catch,
                ' so the previews are not rebuilt. With exactly one pipe, as in 'A|B', the center
                ' is 'B' and the right section is empty.
                Dim centerStr As String = subtitle.Remove(0, maxcharcount + 1)
                centerStr = centerStr.Remove(centerendidx, centerStr.Length - centerendidx)
                ' Keeps the last rightendidx characters; when there is no second '|' that count is
                ' 0 and the result is empty.
                Dim rightStr As String = subtitle.Remove(0, subtitle.Length - rightendidx)
                LeftSubTitleTextBox.Text = leftStr
                CenterSubTitleTextBox.Text = centerStr
                RightSubTitleTextBox.Text = rightStr
            Else
                ' An empty stored subtitle clears all three top boxes.
                LeftSubTitleTextBox.Text = ""
                CenterSubTitleTextBox.Text = ""
                RightSubTitleTextBox.Text = ""
            End If

            'Bottom side title parsing
            If bottomtitle <> "" Then
                ' The counters are reset because the top title already used these variables; the
                ' bottom title is then split by the same rules.
                curSec = "Left"
                maxcharcount = 0
                centerendidx = 0
                rightendidx = 0
                'First, determine last indexes of each section (Left, Center, Right)
                For Each c As Char In bottomtitle.ToCharArray
                    Select Case curSec
                        Case "Left"
                            If c = "|" Then
                                curSec = "Center"
                            Else
                                maxcharcount += 1
                            End If
                        Case "Center"
                            If c = "|" Then
                                curSec = "Right"
                            Else
                                centerendidx += 1
                            End If
                        Case "Right"
                            rightendidx += 1
                    End Select
                Next
                Dim leftStr As String = bottomtitle.Remove(maxcharcount, bottomtitle.Length - maxcharcount)
                Dim centerStr As String = bottomtitle.Remove(0, maxcharcount + 1)
                centerStr = centerStr.Remove(centerendidx, centerStr.Length - centerendidx)
                Dim rightStr As String = bottomtitle.Remove(0, bottomtitle.Length - rightendidx)
                LeftBottomTitleTextBox.Text = leftStr
                CenterBottomTitleTextBox.Text = centerStr
                RightBottomTitleTextBox.Text = rightStr
            Else
                LeftBottomTitleTextBox.Text = ""
                CenterBottomTitleTextBox.Text = ""
                RightBottomTitleTextBox.Text = ""
            End If

            ' Both calls rewrite titledata from the controls, and UpdateSubFont also rebuilds
            ' graphCurrentSubTitle, turning a stored '||' into an empty string. Such rewrites,
            ' like an unlisted font being replaced by the first listed family, leave titledata
            ' different from the load snapshot, so Cancel will then reapply the snapshot.
            UpdateMainFont()
            UpdateSubFont()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Copies each config setting into titledata. The config holds colors as integer ARGB values,
    ''' and Color.FromArgb turns them back into Color. A failure part way leaves the later fields as
    ''' the fresh GraphTextDatum held them.
    ''' </summary>
    Private Sub LoadTitleData()

        Try
            titledata.graphCurrentMainTitle = config.graphCurrentMainTitle
            titledata.graphCurrentMainBold = config.graphCurrentMainBold
            titledata.graphCurrentMainItalic = config.graphCurrentMainItalic
            titledata.graphCurrentMainUnderline = config.graphCurrentMainUnderline
            titledata.graphCurrentMainFont = config.graphCurrentMainFont
            titledata.graphCurrentGeneralTextSize = config.graphCurrentGeneralTextSize
            titledata.graphCurrentTextColor = Color.FromArgb(config.graphCurrentTextColorInt)
            titledata.graphCurrentXaxisColor = Color.FromArgb(config.graphCurrentXaxisColorInt)
            titledata.graphCurrentYaxisColor = Color.FromArgb(config.graphCurrentYaxisColorInt)
            titledata.graphCurrentSubTitle = config.graphCurrentSubTitle
            titledata.graphCurrentSubBold = config.graphCurrentSubBold
            titledata.graphCurrentSubItalic = config.graphCurrentSubItalic
            titledata.graphCurrentSubUnderline = config.graphCurrentSubUnderline
            titledata.graphCurrentSubFont = config.graphCurrentSubFont
            titledata.graphCurrentSubTitleSize = config.graphCurrentSubTitleSize
            titledata.graphCurrentBottomTitle = config.graphCurrentBottomTitle
            titledata.graphCurrentBottomTitleSize = config.graphCurrentBottomTitleSize
            titledata.graphCurrentAxisLabelSize = config.graphCurrentAxisLabelSize
            titledata.graphCurrentAxisLabelBold = config.graphCurrentAxisLabelBold
            titledata.graphCurrentAxisLabelItalic = config.graphCurrentAxisLabelItalic
            titledata.graphCurrentAxisLabelUnderline = config.graphCurrentAxisLabelUnderline
            titledata.graphCurrentAxisLabelFont = config.graphCurrentAxisLabelFont
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Assigns each field of fromdata to todata in turn, covering the same fields LoadTitleData
    ''' reads. A field added to GraphTextDatum has to appear here, in LoadTitleData and in
    ''' TitleDataIsEquals for Cancel to restore it.
    ''' </summary>
    Private Sub CopyTitleData(ByRef fromdata As GraphTextDatum, ByRef todata As GraphTextDatum)

        Try
            todata.graphCurrentMainTitle = fromdata.graphCurrentMainTitle
            todata.graphCurrentMainBold = fromdata.graphCurrentMainBold
            todata.graphCurrentMainItalic = fromdata.graphCurrentMainItalic
            todata.graphCurrentMainUnderline = fromdata.graphCurrentMainUnderline
            todata.graphCurrentMainFont = fromdata.graphCurrentMainFont
            todata.graphCurrentGeneralTextSize = fromdata.graphCurrentGeneralTextSize
            todata.graphCurrentTextColor = fromdata.graphCurrentTextColor
            todata.graphCurrentXaxisColor = fromdata.graphCurrentXaxisColor
            todata.graphCurrentYaxisColor = fromdata.graphCurrentYaxisColor
            todata.graphCurrentSubTitle = fromdata.graphCurrentSubTitle
            todata.graphCurrentSubBold = fromdata.graphCurrentSubBold
            todata.graphCurrentSubItalic = fromdata.graphCurrentSubItalic
            todata.graphCurrentSubUnderline = fromdata.graphCurrentSubUnderline
            todata.graphCurrentSubFont = fromdata.graphCurrentSubFont
            todata.graphCurrentSubTitleSize = fromdata.graphCurrentSubTitleSize
            todata.graphCurrentBottomTitle = fromdata.graphCurrentBottomTitle
            todata.graphCurrentBottomTitleSize = fromdata.graphCurrentBottomTitleSize
            todata.graphCurrentAxisLabelSize = fromdata.graphCurrentAxisLabelSize
            todata.graphCurrentAxisLabelBold = fromdata.graphCurrentAxisLabelBold
            todata.graphCurrentAxisLabelItalic = fromdata.graphCurrentAxisLabelItalic
            todata.graphCurrentAxisLabelUnderline = fromdata.graphCurrentAxisLabelUnderline
            todata.graphCurrentAxisLabelFont = fromdata.graphCurrentAxisLabelFont
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Compares the two records field by field and stops at the first difference: it sets result to
    ''' False and leaves the Try with Exit Try, so later fields are not examined. VB's string
    ''' &lt;&gt; treats Nothing and an empty string as equal. If a comparison throws, the exception
    ''' is logged and True is returned, since no difference had been recorded.
    ''' </summary>
    Private Function TitleDataIsEquals(ByRef data1 As GraphTextDatum, ByRef data2 As GraphTextDatum) As Boolean

        Dim result As Boolean = True

        Try
            If data1.graphCurrentMainTitle <> data2.graphCurrentMainTitle Then
                result = False : Exit Try
            End If
            If data1.graphCurrentMainBold <> data2.graphCurrentMainBold Then
                result = False : Exit Try
            End If
            If data1.graphCurrentMainItalic <> data2.graphCurrentMainItalic Then
                result = False : Exit Try
            End If
            If data1.graphCurrentMainUnderline <> data2.graphCurrentMainUnderline Then
                result = False : Exit Try
            End If
            If data1.graphCurrentMainFont <> data2.graphCurrentMainFont Then
                result = False : Exit Try
            End If
            If data1.graphCurrentGeneralTextSize <> data2.graphCurrentGeneralTextSize Then
                result = False : Exit Try
            End If
            If data1.graphCurrentTextColor <> data2.graphCurrentTextColor Then
                result = False : Exit Try
            End If
            If data1.graphCurrentXaxisColor <> data2.graphCurrentXaxisColor Then
                result = False : Exit Try
            End If
            If data1.graphCurrentYaxisColor <> data2.graphCurrentYaxisColor Then
                result = False : Exit Try
            End If
            If data1.graphCurrentXaxisColor <> data2.graphCurrentXaxisColor Then
                result = False : Exit Try
            End If
            If data1.graphCurrentYaxisColor <> data2.graphCurrentYaxisColor Then
                result = False : Exit Try
            End If
            If data1.graphCurrentSubTitle <> data2.graphCurrentSubTitle Then
                result = False : Exit Try
            End If
            If data1.graphCurrentSubBold <> data2.graphCurrentSubBold Then
                result = False : Exit Try
            End If
            If data1.graphCurrentSubItalic <> data2.graphCurrentSubItalic Then
                result = False : Exit Try
            End If
            If data1.graphCurrentSubUnderline <> data2.graphCurrentSubUnderline Then
                result = False : Exit Try
            End If
            If data1.graphCurrentSubFont <> data2.graphCurrentSubFont Then
                result = False : Exit Try
            End If
            If data1.graphCurrentSubTitleSize <> data2.graphCurrentSubTitleSize Then
                result = False : Exit Try
            End If
            If data1.graphCurrentBottomTitle <> data2.graphCurrentBottomTitle Then
                result = False : Exit Try
            End If
            If data1.graphCurrentBottomTitleSize <> data2.graphCurrentBottomTitleSize Then
                result = False : Exit Try
            End If
            If data1.graphCurrentAxisLabelSize <> data2.graphCurrentAxisLabelSize Then
                result = False : Exit Try
            End If
            If data1.graphCurrentAxisLabelBold <> data2.graphCurrentAxisLabelBold Then
                result = False : Exit Try
            End If
            If data1.graphCurrentAxisLabelItalic <> data2.graphCurrentAxisLabelItalic Then
                result = False : Exit Try
            End If
            If data1.graphCurrentAxisLabelUnderline <> data2.graphCurrentAxisLabelUnderline Then
                result = False : Exit Try
            End If
            If data1.graphCurrentAxisLabelFont <> data2.graphCurrentAxisLabelFont Then
                result = False
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Reads every control into titledata in one pass. Unlike UpdateSubFont and UpdateBottomTitles,
    ''' it always joins the three sections with '|', so three empty boxes give '||' rather than an
    ''' empty string. Sizes are turned back from percentages by dividing by 100, and the one label
    ''' color goes to both the X and Y axis colors.
    ''' </summary>
    Private Sub SaveTitleData()
        Try
            titledata.graphCurrentMainTitle = MainTitleTextBox.Text
            titledata.graphCurrentSubTitle = LeftSubTitleTextBox.Text & "|" & CenterSubTitleTextBox.Text & "|" & RightSubTitleTextBox.Text
            titledata.graphCurrentBottomTitle = LeftBottomTitleTextBox.Text & "|" & CenterBottomTitleTextBox.Text & "|" & RightBottomTitleTextBox.Text
            titledata.graphCurrentMainBold = MainBoldCheckBox.Checked
            titledata.graphCurrentMainItalic = MainItalicCheckBox.Checked
            titledata.graphCurrentMainUnderline = MainUnderlineCheckBox.Checked
            titledata.graphCurrentMainFont = MainFontFamilyComboBox.SelectedItem
            titledata.graphCurrentSubBold = SubBoldCheckBox.Checked
            titledata.graphCurrentSubItalic = SubItalicCheckBox.Checked
            titledata.graphCurrentSubUnderline = SubUnderlineCheckBox.Checked
            titledata.graphCurrentSubFont = SubFontFamilyComboBox.SelectedItem
            titledata.graphCurrentGeneralTextSize = GenTextSizeNumUpDown.Value / 100
            titledata.graphCurrentSubTitleSize = SubTopSizeNumUpDown.Value / 100
            titledata.graphCurrentBottomTitleSize = SubBottomSizeNumUpDown.Value / 100
            titledata.graphCurrentAxisLabelSize = LabelSizeNumUpDown.Value / 100
            titledata.graphCurrentAxisLabelBold = LabelBoldCheckBox.Checked
            titledata.graphCurrentAxisLabelItalic = LabelItalicCheckBox.Checked
            titledata.graphCurrentAxisLabelUnderline = LabelUnderlineCheckBox.Checked
            titledata.graphCurrentAxisLabelFont = LabelFontFamilyComboBox.SelectedItem
            titledata.graphCurrentTextColor = TextColorButton.BackColor
            titledata.graphCurrentXaxisColor = LabelColorButton.BackColor
            titledata.graphCurrentYaxisColor = LabelColorButton.BackColor
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ClearSubTitlesButton_Click(sender As System.Object, e As System.EventArgs) Handles ClearSubTitlesButton.Click
        Try
            ClearSubTitles()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ClearAllTitlesButton_Click(sender As System.Object, e As System.EventArgs) Handles ClearAllTitlesButton.Click
        Try
            ClearAllTitles()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the top subtitle's text, style, size and font, and the bottom title's text and size.
    ''' The bottom title has no style fields of its own because it shares the subtitle font. The
    ''' main title and the axis-label settings are left unchanged.
    ''' </summary>
    Private Sub ClearSubTitles()

        Try
            titledata.graphCurrentSubTitle = ""
            titledata.graphCurrentSubBold = False
            titledata.graphCurrentSubItalic = False
            titledata.graphCurrentSubUnderline = False
            titledata.graphCurrentSubTitleSize = 1.0!
            titledata.graphCurrentSubFont = "Times New Roman"
            titledata.graphCurrentBottomTitle = ""
            titledata.graphCurrentBottomTitleSize = 1.0!
            ' Repopulating comes before applying. PopulateGraphTitleDialog clears the six section
            ' boxes and, through UpdateSubFont, writes the now unchecked style boxes and the
            ' selected family back into titledata, and that is what the graph then receives. If
            ' Times New Roman is not listed, the first listed family replaces it.
            PopulateGraphTitleDialog()
            main.ApplyGraphTitleSettings(titledata)

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Lets config.InitGraphTextSettings fill titledata, then shows and applies the result the same
    ''' way ClearSubTitles does. savedtitledata is not touched, so Cancel still restores the
    ''' settings from load time.
    ''' </summary>
    Private Sub ClearAllTitles()

        Try
            config.InitGraphTextSettings(titledata)
            PopulateGraphTitleDialog()
            main.ApplyGraphTitleSettings(titledata)

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens a color dialog seeded with the button's current color. On OK the single text color is
    ''' stored, and the two font refreshes set it as ForeColor on the main and section boxes.
    ''' UpdateBottomTitles only re-syncs the bottom title string before the graph is updated.
    ''' Dismissing the color dialog any other way changes nothing.
    ''' </summary>
    Private Sub TextColorBoxClicked()

        Try
            ' A new dialog is created on each call; only the seeded Color carries state into it.
            ColorDialog1 = New ColorDialog()
            ColorDialog1.Color = TextColorButton.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                TextColorButton.BackColor = ColorDialog1.Color
                titledata.graphCurrentTextColor = ColorDialog1.Color
                UpdateMainFont()
                UpdateSubFont()
                UpdateBottomTitles()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' One color serves both axes: the choice goes into graphCurrentXaxisColor and
    ''' graphCurrentYaxisColor, and the button shows it. No preview box here uses it, so only the
    ''' graph is updated.
    ''' </summary>
    Private Sub LabelColorBoxClicked()

        Try
            ColorDialog1 = New ColorDialog()
            ColorDialog1.Color = LabelColorButton.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LabelColorButton.BackColor = ColorDialog1.Color
                titledata.graphCurrentXaxisColor = ColorDialog1.Color
                titledata.graphCurrentYaxisColor = ColorDialog1.Color
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Focused separates a user's pick from the SelectedIndex assignment in
    ''' PopulateGraphTitleDialog. The family is stored, all six section boxes get the new preview
    ''' font, and the graph is updated.
    ''' </summary>
    Private Sub SubFontFamilyComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles SubFontFamilyComboBox.SelectedIndexChanged
        Try
            If SubFontFamilyComboBox.Focused = True Then
                titledata.graphCurrentSubFont = SubFontFamilyComboBox.SelectedItem
                UpdateSubFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one Font from the subtitle family and style checkboxes, keeping the size and unit of
    ''' the left subtitle box's current font. It shares that Font among all six section boxes, so
    ''' the top and bottom titles preview alike. It then writes the style flags and family into
    ''' titledata and rebuilds graphCurrentSubTitle from the three top boxes; the bottom title
    ''' string is left to UpdateBottomTitles.
    ''' </summary>
    Private Sub UpdateSubFont()
        Try
            Dim fontfam As String = SubFontFamilyComboBox.SelectedItem
            Dim newfont As Font
            Dim oldfont As Font = LeftSubTitleTextBox.Font
            With oldfont
                Dim fontsize = .Size
                Dim fontunit = CType(.Unit, GraphicsUnit)
                Dim style As FontStyle = FontStyle.Regular
                If SubBoldCheckBox.Checked = True Then
                    style = style Or FontStyle.Bold
                End If
                If SubItalicCheckBox.Checked = True Then
                    style = style Or FontStyle.Italic
                End If
                If SubUnderlineCheckBox.Checked = True Then
                    style = style Or FontStyle.Underline
                End If
                ' For example, with Bold and Underline checked the style is Regular Or Bold Or
                ' Underline, which is Bold plus Underline because Regular is 0.
                newfont = New Font(fontfam, fontsize, style, fontunit)
            End With
            LeftSubTitleTextBox.Font = newfont
            CenterSubTitleTextBox.Font = newfont
            RightSubTitleTextBox.Font = newfont
            LeftBottomTitleTextBox.Font = newfont
            CenterBottomTitleTextBox.Font = newfont
            RightBottomTitleTextBox.Font = newfont
            ' The previous preview font is disposed only after all six boxes have switched to the
            ' new one, so no box is left showing a disposed font. On the first call the field is
            ' Nothing, and the designer's font is not disposed.
            If subpreviewfont IsNot Nothing Then
                subpreviewfont.Dispose()
            End If
            subpreviewfont = newfont
            LeftSubTitleTextBox.ForeColor = titledata.graphCurrentTextColor
            CenterSubTitleTextBox.ForeColor = titledata.graphCurrentTextColor
            RightSubTitleTextBox.ForeColor = titledata.graphCurrentTextColor
            LeftBottomTitleTextBox.ForeColor = titledata.graphCurrentTextColor
            CenterBottomTitleTextBox.ForeColor = titledata.graphCurrentTextColor
            RightBottomTitleTextBox.ForeColor = titledata.graphCurrentTextColor

            titledata.graphCurrentSubBold = SubBoldCheckBox.Checked
            titledata.graphCurrentSubItalic = SubItalicCheckBox.Checked
            titledata.graphCurrentSubUnderline = SubUnderlineCheckBox.Checked
            titledata.graphCurrentSubFont = fontfam

            ' Three empty boxes store an empty subtitle rather than '||'. Otherwise the sections
            ' are joined, so '', 'Mid', '' becomes '|Mid|'.
            If LeftSubTitleTextBox.Text = "" And CenterSubTitleTextBox.Text = "" And RightSubTitleTextBox.Text = "" Then
                titledata.graphCurrentSubTitle = ""
            Else
                titledata.graphCurrentSubTitle = LeftSubTitleTextBox.Text & "|" & CenterSubTitleTextBox.Text & "|" & RightSubTitleTextBox.Text
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles user picks only: it stores the family, rebuilds the main preview font and updates
    ''' the graph.
    ''' </summary>
    Private Sub MainFontFamilyComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles MainFontFamilyComboBox.SelectedIndexChanged
        Try
            If MainFontFamilyComboBox.Focused = True Then
                titledata.graphCurrentMainFont = MainFontFamilyComboBox.SelectedItem
                UpdateMainFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same scheme as UpdateSubFont for the single main title box. The new Font keeps
    ''' the current size and unit, takes the selected family and the checked styles, and the box's
    ''' text takes the text color. The style flags and the family are then written back into
    ''' titledata.
    ''' </summary>
    Private Sub UpdateMainFont()
        Try
            Dim fontfam As String = MainFontFamilyComboBox.SelectedItem
            Dim newfont As Font
            Dim oldfont As Font = MainTitleTextBox.Font
            With oldfont
                Dim fontsize = .Size
                Dim unit = .Unit
                ' OR-ing the FontStyle flags gives the combined style.
                Dim style As Integer = 0
                If MainBoldCheckBox.Checked = True Then
                    style = style Or FontStyle.Bold
                End If
                If MainItalicCheckBox.Checked = True Then
                    style = style Or FontStyle.Italic
                End If
                If MainUnderlineCheckBox.Checked = True Then
                    style = style Or FontStyle.Underline
                End If
                newfont = New Font(fontfam, fontsize, CType(style, FontStyle), unit)
            End With
            MainTitleTextBox.Font = newfont
            MainTitleTextBox.ForeColor = titledata.graphCurrentTextColor
            titledata.graphCurrentMainBold = MainBoldCheckBox.Checked
            titledata.graphCurrentMainItalic = MainItalicCheckBox.Checked
            titledata.graphCurrentMainUnderline = MainUnderlineCheckBox.Checked
            titledata.graphCurrentMainFont = fontfam
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds graphCurrentBottomTitle from the three bottom boxes with the same rule as the top
    ''' subtitle: all empty gives an empty string, and anything else gives 'left|center|right'. It
    ''' changes no fonts, since the bottom boxes share the subtitle preview font.
    ''' </summary>
    Private Sub UpdateBottomTitles()
        Try
            If LeftBottomTitleTextBox.Text = "" And CenterBottomTitleTextBox.Text = "" And RightBottomTitleTextBox.Text = "" Then
                titledata.graphCurrentBottomTitle = ""
            Else
                titledata.graphCurrentBottomTitle = LeftBottomTitleTextBox.Text & "|" & CenterBottomTitleTextBox.Text & "|" & RightBottomTitleTextBox.Text
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The label font is stored and applied without any preview, since no control here displays
    ''' axis-label text.
    ''' </summary>
    Private Sub LabelFontFamilyComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LabelFontFamilyComboBox.SelectedIndexChanged
        Try
            If LabelFontFamilyComboBox.Focused = True Then
                titledata.graphCurrentAxisLabelFont = LabelFontFamilyComboBox.SelectedItem
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Main style checkboxes go through UpdateMainFont, which copies all three flags into
    ''' titledata, not just the one that changed.
    ''' </summary>
    Private Sub MainBoldCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles MainBoldCheckBox.CheckedChanged
        Try
            If MainBoldCheckBox.Focused = True Then
                UpdateMainFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same path as the bold checkbox: it rebuilds the main preview font from all three flags, then
    ''' applies.
    ''' </summary>
    Private Sub MainItalicCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles MainItalicCheckBox.CheckedChanged
        Try
            If MainItalicCheckBox.Focused = True Then
                UpdateMainFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub MainUnderlineCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles MainUnderlineCheckBox.CheckedChanged
        Try
            If MainUnderlineCheckBox.Focused = True Then
                UpdateMainFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A subtitle style change restyles all six section boxes, top and bottom, because both share
    ''' one preview font; UpdateSubFont also rebuilds the top subtitle string.
    ''' </summary>
    Private Sub SubBoldCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles SubBoldCheckBox.CheckedChanged
        Try
            If SubBoldCheckBox.Focused = True Then
                UpdateSubFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SubItalicCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles SubItalicCheckBox.CheckedChanged
        Try
            If SubItalicCheckBox.Focused = True Then
                UpdateSubFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SubUnderlineCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles SubUnderlineCheckBox.CheckedChanged
        Try
            If SubUnderlineCheckBox.Focused = True Then
                UpdateSubFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Axis-label style flags go straight into titledata; there is no preview to refresh.
    ''' </summary>
    Private Sub LabelBoldCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles LabelBoldCheckBox.CheckedChanged
        Try
            If LabelBoldCheckBox.Focused = True Then
                titledata.graphCurrentAxisLabelBold = LabelBoldCheckBox.Checked
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub LabelItalicCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles LabelItalicCheckBox.CheckedChanged
        Try
            If LabelItalicCheckBox.Focused = True Then
                titledata.graphCurrentAxisLabelItalic = LabelItalicCheckBox.Checked
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub LabelUnderlineCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles LabelUnderlineCheckBox.CheckedChanged
        Try
            If LabelUnderlineCheckBox.Focused = True Then
                titledata.graphCurrentAxisLabelUnderline = LabelUnderlineCheckBox.Checked
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The box shows a percentage, so 120 is stored as a scale of 1.2.
    ''' </summary>
    Private Sub LabelSizeNumUpDown_ValueChanged(sender As System.Object, e As System.EventArgs) Handles LabelSizeNumUpDown.ValueChanged
        Try
            If LabelSizeNumUpDown.Focused = True Then
                titledata.graphCurrentAxisLabelSize = LabelSizeNumUpDown.Value / 100
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SubBottomSizeNumUpDown_ValueChanged(sender As System.Object, e As System.EventArgs) Handles SubBottomSizeNumUpDown.ValueChanged
        Try
            If SubBottomSizeNumUpDown.Focused = True Then
                titledata.graphCurrentBottomTitleSize = SubBottomSizeNumUpDown.Value / 100
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Scale for the top subtitle only; the bottom title's scale comes from SubBottomSizeNumUpDown.
    ''' </summary>
    Private Sub SubTopSizeNumUpDown_ValueChanged(sender As System.Object, e As System.EventArgs) Handles SubTopSizeNumUpDown.ValueChanged
        Try
            If SubTopSizeNumUpDown.Focused = True Then
                titledata.graphCurrentSubTitleSize = SubTopSizeNumUpDown.Value / 100
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each keystroke in a top section box runs UpdateSubFont. Besides rebuilding the preview font,
    ''' it rejoins the three sections into graphCurrentSubTitle before the graph is updated.
    ''' </summary>
    Private Sub LeftSubTitleTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles LeftSubTitleTextBox.TextChanged
        Try
            If LeftSubTitleTextBox.Focused = True Then
                UpdateSubFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub CenterSubTitleTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles CenterSubTitleTextBox.TextChanged
        Try
            If CenterSubTitleTextBox.Focused = True Then
                UpdateSubFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RightSubTitleTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles RightSubTitleTextBox.TextChanged
        Try
            If RightSubTitleTextBox.Focused = True Then
                UpdateSubFont()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' General text size uses the same percent-to-scale conversion as the other size boxes.
    ''' </summary>
    Private Sub GenTextSizeNumUpDown_ValueChanged(sender As System.Object, e As System.EventArgs) Handles GenTextSizeNumUpDown.ValueChanged
        Try
            If GenTextSizeNumUpDown.Focused = True Then
                titledata.graphCurrentGeneralTextSize = GenTextSizeNumUpDown.Value / 100
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A bottom section edit only rejoins the bottom title string; fonts are left unchanged.
    ''' </summary>
    Private Sub LeftBottomTitleTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles LeftBottomTitleTextBox.TextChanged
        Try
            If LeftBottomTitleTextBox.Focused = True Then
                UpdateBottomTitles()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub CenterBottomTitleTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles CenterBottomTitleTextBox.TextChanged
        Try
            If CenterBottomTitleTextBox.Focused = True Then
                UpdateBottomTitles()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RightBottomTitleTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles RightBottomTitleTextBox.TextChanged
        Try
            If RightBottomTitleTextBox.Focused = True Then
                UpdateBottomTitles()
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub TextColorButton_Click(sender As System.Object, e As System.EventArgs) Handles TextColorButton.Click
        Try
            TextColorBoxClicked()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub LabelColorButton_Click(sender As System.Object, e As System.EventArgs) Handles LabelColorButton.Click
        Try
            LabelColorBoxClicked()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The main title is stored as typed, so an empty box gives an empty title, and it is pushed to
    ''' the graph on every change while the box has focus.
    ''' </summary>
    Private Sub MainTitleTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles MainTitleTextBox.TextChanged
        Try
            If MainTitleTextBox.Focused = True Then
                titledata.graphCurrentMainTitle = MainTitleTextBox.Text
                main.ApplyGraphTitleSettings(titledata)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
End Class
