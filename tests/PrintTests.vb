' Printing through the program's menus to the CUPS-PDF printer; the tests read back the PDFs.
Imports System.Text.RegularExpressions

''' <summary>
''' Each test queues dialog steps first, then clicks a print menu item. The click returns once its
''' modal dialogs close, since the step timers keep ticking inside their modal loops. The test then
''' reads back the PDFs that the printer left in pdfDir.
''' </summary>
Public Class PrintTests
    Inherits ProgramTest

    ''' <summary>
    ''' The folder the CUPS-PDF printer writes to; PRINT_PDF_DIR overrides the default. Tests
    ''' compare its file list before and after a print.
    ''' </summary>
    Private ReadOnly pdfDir As String = If(Environment.GetEnvironmentVariable("PRINT_PDF_DIR"), "/root/PDF")

    ''' <summary>Opens two small trials, the first with a six-line comment.</summary>
    Private Sub LoadTrials()
        Dim rows = Enumerable.Range(0, 201)
        ' Speed climbs 0.6 a sample, passing 60 at sample 100 and holding at 90 from sample 150
        ' (150 × 0.6), with a constant 0.5 acceleration and distance 0.3 a sample.
        Dim speeds = rows.Select(Function(i) CSng(Math.Min(i * 0.6, 90))).ToArray(), accel = rows.Select(Function(i) 0.5F).ToArray(), dist = rows.Select(Function(i) CSng(i * 0.3)).ToArray()
        m.ShowMultipleInstance({WriteRad("runone", speeds, accel, dist, comment:=String.Join(vbCrLf, Enumerable.Range(1, 6).Select(Function(i) "note line " & i))),
                                WriteRad("runtwo", speeds, accel, dist, comment:="")})
        ' Gives the program time to load and process both trials before a test clicks a menu.
        Pump(300)
    End Sub

    ''' <summary>A dialog step: once the dialog with this title is on top, runs before on it and clicks its button with this name or text.</summary>
    Private Shared Function ClickIn(title As String, button As String, Optional before As Action(Of Form) = Nothing) As (ready As Func(Of Boolean), act As Action)
        ' Both lambdas share f: ready fills it through Shown's ByRef argument, and act then uses
        ' that same form.
        Dim f As Form = Nothing
        Return (Function() Shown(f, Function(x) x.Text = title),
                Sub()
                    before?.Invoke(f)
                    ' Buttons are searched through nested containers. If none has this name or
                    ' text, First throws, and Steps records that as the dialog failure that
                    ' Dispose reports.
                    Controls(f).OfType(Of Button).First(Function(b) b.Name = button OrElse b.Text = button).PerformClick()
                End Sub)
    End Function

    Private Shared Function Controls(c As Control) As IEnumerable(Of Control)
        ' Depth-first flattening: each control is followed by all of its descendants, at any
        ' depth.
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(Controls(k)))
    End Function

    ''' <summary>Waits for n new PDFs from the printer and returns them in job order.</summary>
    Private Function NewPdfs(before As String(), n As Integer) As String()
        Dim found As String() = {}
        WaitFor(Function()
                    ' A file counts only once pdfinfo reports a page count. A PDF the printer is
                    ' still writing is left out until it can be read.
                    found = Directory.GetFiles(pdfDir, "*.pdf").Except(before).Where(Function(p) Tool("pdfinfo", p).Contains("Pages:")).ToArray()
                    ' After 60 s WaitFor gives up, and fewer than n paths come back; the callers'
                    ' asserts on Length or Pages then fail.
                    Return found.Length >= n
                End Function, 60000)
        ' The job number in the file name orders the PDFs. For example, job_7 comes before job_12,
        ' which a plain string sort would reverse.
        Return found.OrderBy(Function(p) CInt(Regex.Match(p, "job_(\d+)").Groups(1).Value)).ToArray()
    End Function

    Private Function Pdfs() As String()
        ' The folder is created first, so GetFiles does not throw before the printer has ever
        ' written to it.
        Directory.CreateDirectory(pdfDir)
        Return Directory.GetFiles(pdfDir, "*.pdf")
    End Function

    ''' <summary>What a poppler tool (pdfinfo, pdftotext, pdfimages) writes about the PDF.</summary>
    Private Shared Function Tool(name As String, pdf As String) As String
        ' pdftotext gets "-" to write its text to standard output, and pdfimages gets -list to
        ' list the images rather than extract them. pdfinfo takes only the quoted path.
        Return Output(name, If(name = "pdftotext", """" & pdf & """ -", If(name = "pdfimages", "-list """ & pdf & """", """" & pdf & """")))
    End Function

    Private Shared Function Pages(pdf As String) As Integer
        Return CInt(Regex.Match(Tool("pdfinfo", pdf), "Pages:\s+(\d+)").Groups(1).Value)
    End Function

    Private Shared Function Landscape(pdf As String) As Boolean
        Dim g = Regex.Match(Tool("pdfinfo", pdf), "Page size:\s+([\d.]+) x ([\d.]+)").Groups
        ' pdfinfo gives the page size as width x height in points, and only the first match is
        ' read. A landscape page is wider than it is tall, such as 792 x 612.
        Return CDbl(g(1).Value) > CDbl(g(2).Value)
    End Function

    <Fact>
    Public Sub PrintMenuPrintsInfoReportAndGraph()
        LoadTrials()
        Dim before = Pdfs()
        ' The Print Options form gets a title and all its sections, and then the system Print
        ' dialog is confirmed. One menu click yields the info report and the graph as two print
        ' jobs.
        Steps(ClickIn("Print Options", "Print", Sub(f)
                                                     Dim o = DirectCast(f, TelteRex.PrintOptionsForm)
                                                     o.TitleTextBox.Text = "Track Day"
                                                     o.SelectAllButton.PerformClick()
                                                 End Sub),
              ClickIn("Print", "OK"))
        m.PrintOpenDialogMenuItem.PerformClick()
        Dim got = NewPdfs(before, 2)
        Assert.Equal(2, got.Length)
        Dim info = Tool("pdftotext", got(0))
        ' Three pages of title, statistics, trial info and the six-line comment, followed by a
        ' separate landscape page for the chart image.
        Assert.Equal(3, Pages(got(0)))
        Assert.Contains("Track Day", info)
        Assert.Contains("Statistics", info)
        Assert.Contains("0-60", info)
        Assert.Contains("Trials Info", info)
        Assert.Contains("note line 6", info)
        Assert.Equal(1, Pages(got(1)))
        Assert.True(Landscape(got(1)))
        Assert.Contains(" image ", Tool("pdfimages", got(1)))
    End Sub

    <Fact>
    Public Sub ToolbarAndCtrlPOpenPrintOptions()
        LoadTrials()
        Dim shown As New List(Of String)
        Dim look = ClickIn("Print Options", "Cancel", Sub(f)
                                                          Dim o = DirectCast(f, TelteRex.PrintOptionsForm)
                                                          shown.Add(o.TitleTextBox.Text & "/" & o.GraphCheckBox.Checked & "/" & o.GraphPrintSizeNumUpDown.Value & "/" & o.DPIComboBox.Text)
                                                      End Sub)
        ' The same step is queued twice, once for each way of opening the form. Each pass records
        ' the title, graph option, graph size and DPI, then cancels.
        Steps(look, look)
        m.PrintToolStripButton.PerformClick()
        ' Set between the two openings, so the second form has to show this title in place of the
        ' default.
        m.prnTitleText = "Lap"
        ' Sends a real Ctrl+P through X to the main window, found by its title. Process.Start
        ' returns at once, hence the WaitFor that follows.
        Process.Start("xdotool", "search --name ""^ TelteRex 5.1.1$"" windowfocus --sync key ctrl+p")
        WaitFor(Function() shown.Count = 2, 10000)
        Assert.Equal({"TelteRex II/False/100/300", "Lap/False/100/300"}, shown)
    End Sub

    <Fact>
    Public Sub SectionMenusPrintOneSectionEach()
        LoadTrials()
        ' With the graph option on, each section item must still print only its own page without
        ' the chart. The item must also leave prnPrintGraph set afterwards.
        m.prnPrintGraph = True
        Dim printOk = ClickIn("Print Options", "Print")
        For Each item In {m.PrintTrialsInfoMenuItem, m.PrintTrialsCommentsMenuItem, m.PrintStatisticsMenuItem}
            Dim before = Pdfs()
            Steps(printOk, ClickIn("Print", "OK"))
            item.PerformClick()
            Dim got = NewPdfs(before, 1)
            Assert.Equal(1, Pages(got(0)))
            Dim text = Tool("pdftotext", got(0))
            ' Exactly one of the three section names may appear, and it must be the one for the
            ' item clicked.
            Assert.Equal({item Is m.PrintStatisticsMenuItem, item Is m.PrintTrialsInfoMenuItem, item Is m.PrintTrialsCommentsMenuItem},
                         {text.Contains("Statistics"), text.Contains("Trials Info"), text.Contains("Comments")})
        Next
        Assert.True(m.prnPrintGraph)
    End Sub

    ' Print Graph prints the chart alone (Graph > Print Graph runs the same PrintGraph).
    <Fact>
    Public Sub PrintGraphMenuPrintsTheChart()
        LoadTrials()
        Dim before = Pdfs()
        ' Print Graph skips the options form and goes straight to the Print dialog.
        Steps(ClickIn("Print", "OK"))
        m.PrintGraphMenuItem.PerformClick()
        Dim got = NewPdfs(before, 1)
        Assert.Equal(1, Pages(got(0)))
        Assert.Contains(" image ", Tool("pdfimages", got(0)))
    End Sub

    <Fact>
    Public Sub PreviewMenusShowThePages()
        LoadTrials()
        ' The preview draws its document when it first shows; its pages are counted as they are drawn.
        Dim pages = 0, counts As New List(Of Integer), preview As PrintPreviewDialog = Nothing
        ' A PrintPage handler is attached each time the preview shows, so every page the preview
        ' draws is counted.
        AddHandler m.PrintPreviewDialog1.VisibleChanged, Sub() If m.PrintPreviewDialog1.Visible Then AddHandler m.PrintPreviewDialog1.Document.PrintPage, Sub() pages += 1
        ' This step waits until the preview is on top and has drawn at least one page. It then
        ' records the count, resets it and closes the preview, which lets the next menu click run.
        Dim count As (ready As Func(Of Boolean), act As Action) = (Function() Shown(preview, Function(f) f Is m.PrintPreviewDialog1) AndAlso pages > 0,
                                                                   Sub()
                                                                       counts.Add(pages)
                                                                       pages = 0
                                                                       preview.Close()
                                                                   End Sub)
        Steps(count, count)
        m.prnPrintGraph = False
        m.InfoPreviewMenuItem.PerformClick()
        m.GraphPreviewMenuItem.PerformClick()
        ' Three info pages, as in the printed report, and one graph page.
        Assert.Equal({3, 1}, counts)
        Assert.False(m.prnPrintGraph)
    End Sub

    <Fact>
    Public Sub PageSetupChangesTheNextPrint()
        LoadTrials()
        Steps(ClickIn("Page Setup", "OK", Sub(f)
                                              ' These are the control names in Mono's Page Setup
                                              ' dialog. Margins are typed in that dialog's own
                                              ' units.
                                              Controls(f).OfType(Of RadioButton).First(Function(r) r.Name = "radio_landscape").Checked = True
                                              Controls(f).First(Function(c) c.Name = "textbox_top").Text = "60"
                                              Controls(f).First(Function(c) c.Name = "textbox_bottom").Text = "60"
                                          End Sub),
              ClickIn("Page Setup", "OK", Sub(f) Controls(f).OfType(Of RadioButton).First(Function(r) r.Name = "radio_portrait").Checked = True))
        m.InfoPageSetupMenuItem.PerformClick()
        m.GraphPageSetupMenuItem.PerformClick()
        Assert.True(m.prnInfoPageSettings.Landscape)
        Assert.False(m.prnGraphPageSettings.Landscape)
        m.TransposeMenuItem.PerformClick()
        Dim before = Pdfs()
        Steps(ClickIn("Print Options", "Print", Sub(f) DirectCast(f, TelteRex.PrintOptionsForm).SelectAllButton.PerformClick()), ClickIn("Print", "OK"))
        m.PrintOpenDialogMenuItem.PerformClick()
        Dim got = NewPdfs(before, 2)
        Assert.True(Landscape(got(0)))
        ' Landscape, the new margins and the transposed tables make the report run past the three
        ' pages that the default layout gives.
        Assert.True(Pages(got(0)) > 3)
        Dim info = Tool("pdftotext", got(0))
        Assert.Contains("0-60", info)
        Assert.Contains("Max Speed", info)
        Assert.Contains("note line 6", info)
        Assert.False(Landscape(got(1)))
    End Sub

    <Fact>
    Public Sub RefusalsAndCancelsReturnToTheOptions()
        ' With no trial open, the menu refuses with one message box, which the harness answers No.
        m.PrintOpenDialogMenuItem.PerformClick()
        Assert.Equal(1, answered.Count)
        LoadTrials()
        Dim before = Pdfs()
        Dim previewed = False, closed = False, preview As Form = Nothing
        ' An empty selection is refused with a Print Error box and the form opens again. The next
        ' steps preview the statistics, cancel the Print dialog, and finally cancel the options
        ' form.
        Steps(ClickIn("Print Options", "PrintButton", Sub(f) DirectCast(f, TelteRex.PrintOptionsForm).ClearSelectButton.PerformClick()),
              ClickIn("Print Options", "PreviewInfoButton", Sub(f) DirectCast(f, TelteRex.PrintOptionsForm).StatisticsCheckBox.Checked = True),
              (Function() Shown(preview),
               Sub()
                   ' Shown had no type test, so this checks that the modal form found was the
                   ' program's preview.
                   previewed = preview Is m.PrintPreviewDialog1
                   preview.Close()
               End Sub),
              ClickIn("Print Options", "PrintButton"), ClickIn("Print", "Cancel"), ClickIn("Print Options", "Cancel", Sub(f) closed = True))
        m.PrintOpenDialogMenuItem.PerformClick()
        Assert.True(closed)
        Assert.True(previewed)
        Assert.Equal({"Print Error", "Print Error"}, answered)
        ' Waits long enough for a stray print job to reach the folder before checking that none
        ' did.
        Pump(3000)
        Assert.Equal(before, Pdfs())
    End Sub

    <Fact>
    Public Sub PrintAreaUnderTwoInchesIsRefused()
        LoadTrials()
        Dim before = Pdfs()
        ' Margins are in hundredths of an inch, so this is 5 in at top and at bottom. On any page
        ' shorter than 12 in, under two inches of height are left to print in.
        m.prnInfoPageSettings.Margins = New Drawing.Printing.Margins(100, 100, 500, 500)
        Steps(ClickIn("Print Options", "Print"), ClickIn("Print", "OK"))
        m.PrintStatisticsMenuItem.PerformClick()
        Assert.Equal({"Print Error"}, answered)
        Pump(3000)
        Assert.Equal(before, Pdfs())
    End Sub

End Class
