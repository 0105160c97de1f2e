' J29: printing through the program's menus to the CUPS-PDF printer; the tests read back the PDFs.
Imports System.Text.RegularExpressions

Public Class PrintTests
    Implements IDisposable

    Private ReadOnly pdfDir As String = If(Environment.GetEnvironmentVariable("PRINT_PDF_DIR"), "/root/PDF")
    Private steps As New Queue(Of Func(Of Form, Boolean))
    Private stepTimer As Timer
    Private busy As Boolean, waited As Integer

    ''' <summary>Starts Main (unless given) with two small trials loaded, the first with a six-line comment.</summary>
    Private Function StartWithTrials(Optional m As TelteRex.Main = Nothing) As TelteRex.Main
        Dim dir = Path.Combine(Path.GetTempPath(), "printtests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        If m Is Nothing Then m = StartMain()
        m.ShowMultipleInstance({Rad(dir, "runone", String.Join(vbCrLf, Enumerable.Range(1, 6).Select(Function(i) "note line " & i))), Rad(dir, "runtwo", Nothing)})
        Pump(300)
        Return m
    End Function

    Private Function Rad(dir As String, name As String, comment As String) As String
        Dim f = Path.Combine(dir, name & ".rad")
        Dim rows As New Text.StringBuilder
        For i = 0 To 200
            rows.Append(i & " " & (i / 46.875).ToString("F2") & " " & Math.Min(i * 0.6, 90).ToString("F2") & " 0.50 " & (i * 0.3).ToString("F2") & vbCrLf)
        Next
        File.WriteAllText(f, "RALSATO x y" & vbCrLf & "TRIAL NAME  : " & name & vbCrLf &
            If(comment Is Nothing, "0", "6" & vbCrLf & comment) & vbCrLf &
            "SAMPLE RATE :  46.875" & vbCrLf & "SAMPLES : 200" & vbCrLf & "DATA TYPE : 0" & vbCrLf & "UNITS : 1" & vbCrLf &
            "a" & vbCrLf & "b" & vbCrLf & "c" & vbCrLf & "d" & vbCrLf & rows.ToString())
        Return f
    End Function

    ''' <summary>
    ''' Queues actions for the program's modal dialogs: each timer tick hands the newest visible modal
    ''' form (other than a message box) to the first queued action, which is dropped once it returns True.
    ''' A dialog no action takes for 10 s is cancelled, so a broken path fails instead of hanging.
    ''' </summary>
    Private Sub Drive(ParamArray actions() As Func(Of Form, Boolean))
        For Each a In actions
            steps.Enqueue(a)
        Next
        If stepTimer Is Nothing Then
            stepTimer = New Timer With {.Interval = 200}
            AddHandler stepTimer.Tick, Sub()
                                           Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso Not x.GetType().Name.Contains("MessageBox"))
                                           If busy OrElse f Is Nothing Then Return
                                           busy = True
                                           If steps.Count > 0 AndAlso steps.Peek()(f) Then
                                               steps.Dequeue()
                                               waited = 0
                                           Else
                                               waited += 1
                                               If waited Mod 50 = 0 Then f.DialogResult = DialogResult.Cancel
                                           End If
                                           busy = False
                                       End Sub
            stepTimer.Start()
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        stepTimer?.Dispose()
    End Sub

    ''' <summary>Clicks the button with this name or text in the form with this title.</summary>
    Private Function Click(title As String, button As String, Optional before As Action(Of Form) = Nothing) As Func(Of Form, Boolean)
        Return Function(f)
                   If f.Text <> title Then Return False
                   If before IsNot Nothing Then before(f)
                   Controls(f).OfType(Of Button).First(Function(b) b.Name = button OrElse b.Text = button).PerformClick()
                   Return True
               End Function
    End Function

    Private Shared Function Controls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(Controls(k)))
    End Function

    ''' <summary>Waits for n new PDFs from the printer and returns them in job order.</summary>
    Private Function NewPdfs(before As String(), n As Integer) As String()
        Dim found As String() = {}
        WaitFor(Function()
                    found = Directory.GetFiles(pdfDir, "*.pdf").Except(before).Where(Function(p) Tool("pdfinfo", p).Contains("Pages:")).ToArray()
                    Return found.Length >= n
                End Function, 60000)
        Return found.OrderBy(Function(p) CInt(Regex.Match(p, "job_(\d+)").Groups(1).Value)).ToArray()
    End Function

    Private Function Pdfs() As String()
        Directory.CreateDirectory(pdfDir)
        Return Directory.GetFiles(pdfDir, "*.pdf")
    End Function

    ''' <summary>What a poppler tool (pdfinfo, pdftotext, pdfimages) writes about the PDF.</summary>
    Private Shared Function Tool(name As String, pdf As String) As String
        Dim args = If(name = "pdftotext", """" & pdf & """ -", If(name = "pdfimages", "-list """ & pdf & """", """" & pdf & """"))
        Dim p = Process.Start(New ProcessStartInfo(name, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim s = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return s
    End Function

    Private Shared Function Pages(pdf As String) As Integer
        Return CInt(Regex.Match(Tool("pdfinfo", pdf), "Pages:\s+(\d+)").Groups(1).Value)
    End Function

    Private Shared Function Landscape(pdf As String) As Boolean
        Dim g = Regex.Match(Tool("pdfinfo", pdf), "Page size:\s+([\d.]+) x ([\d.]+)").Groups
        Return CDbl(g(1).Value) > CDbl(g(2).Value)
    End Function

    <Fact>
    Public Sub PrintMenuPrintsInfoReportAndGraph()
        Dim m = StartWithTrials()
        Try
            Dim before = Pdfs()
            Drive(Click("Print Options", "Print", Sub(f)
                                                        Dim o = DirectCast(f, TelteRex.PrintOptionsForm)
                                                        o.TitleTextBox.Text = "Track Day"
                                                        o.SelectAllButton.PerformClick()
                                                    End Sub),
                  Click("Print", "OK"))
            m.PrintOpenDialogMenuItem.PerformClick()
            Dim got = NewPdfs(before, 2)
            Assert.Equal(2, got.Length)
            Dim info = Tool("pdftotext", got(0))
            Assert.Equal(3, Pages(got(0)))
            Assert.Contains("Track Day", info)
            Assert.Contains("Statistics", info)
            Assert.Contains("0-60", info)
            Assert.Contains("Trials Info", info)
            Assert.Contains("note line 6", info)
            Assert.Equal(1, Pages(got(1)))
            Assert.True(Landscape(got(1)))
            Assert.Contains(" image ", Tool("pdfimages", got(1)))
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub ToolbarAndCtrlPOpenPrintOptions()
        Dim m = StartWithTrials()
        Try
            Dim shown As New List(Of String)
            Dim look = Click("Print Options", "Cancel", Sub(f)
                                                            Dim o = DirectCast(f, TelteRex.PrintOptionsForm)
                                                            shown.Add(o.TitleTextBox.Text & "/" & o.GraphCheckBox.Checked & "/" & o.GraphPrintSizeNumUpDown.Value & "/" & o.DPIComboBox.Text)
                                                        End Sub)
            Drive(look, look)
            m.PrintToolStripButton.PerformClick()
            m.prnTitleText = "Lap"
            Process.Start("xdotool", "search --name ""^ TelteRex 5.1.1$"" windowfocus --sync key ctrl+p")
            WaitFor(Function() shown.Count = 2, 10000)
            Assert.Equal({"TelteRex II/False/100/300", "Lap/False/100/300"}, shown)
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub SectionMenusPrintOneSectionEach()
        Dim m = StartWithTrials()
        Try
            m.prnPrintGraph = True
            Dim printOk = Click("Print Options", "Print")
            For Each item In {m.PrintTrialsInfoMenuItem, m.PrintTrialsCommentsMenuItem, m.PrintStatisticsMenuItem}
                Dim before = Pdfs()
                Drive(printOk, Click("Print", "OK"))
                item.PerformClick()
                Dim got = NewPdfs(before, 1)
                Assert.Equal(1, Pages(got(0)))
                Dim text = Tool("pdftotext", got(0))
                Assert.Equal({item Is m.PrintStatisticsMenuItem, item Is m.PrintTrialsInfoMenuItem, item Is m.PrintTrialsCommentsMenuItem},
                             {text.Contains("Statistics"), text.Contains("Trials Info"), text.Contains("Comments")})
            Next
            Assert.True(m.prnPrintGraph)
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub PrintGraphMenusPrintTheChart()
        Dim m = StartWithTrials()
        Try
            For Each item In {m.PrintGraphMenuItem, m.GraphPrintGraphMenuItem}
                Dim before = Pdfs()
                Drive(Click("Print", "OK"))
                item.PerformClick()
                Dim got = NewPdfs(before, 1)
                Assert.Equal(1, Pages(got(0)))
                Assert.Contains(" image ", Tool("pdfimages", got(0)))
            Next
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub PreviewMenusShowThePages()
        Dim m = StartWithTrials()
        Try
            ' The preview draws its document when it first shows; its pages are counted as they are drawn.
            Dim pages = 0, counts As New List(Of Integer)
            AddHandler m.PrintPreviewDialog1.VisibleChanged, Sub() If m.PrintPreviewDialog1.Visible Then AddHandler m.PrintPreviewDialog1.Document.PrintPage, Sub() pages += 1
            Dim count = Function(f As Form)
                            If f IsNot m.PrintPreviewDialog1 Then Return False
                            f.Refresh()
                            counts.Add(pages)
                            pages = 0
                            f.Close()
                            Return True
                        End Function
            Drive(count, count)
            m.InfoPreviewMenuItem.PerformClick()
            m.GraphPreviewMenuItem.PerformClick()
            Assert.Equal({3, 1}, counts)
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub PageSetupChangesTheNextPrint()
        Dim m = StartWithTrials()
        Try
            Drive(Click("Page Setup", "OK", Sub(f)
                                                 Controls(f).OfType(Of RadioButton).First(Function(r) r.Name = "radio_landscape").Checked = True
                                                 Controls(f).First(Function(c) c.Name = "textbox_top").Text = "60"
                                                 Controls(f).First(Function(c) c.Name = "textbox_bottom").Text = "60"
                                             End Sub),
                  Click("Page Setup", "OK", Sub(f) Controls(f).OfType(Of RadioButton).First(Function(r) r.Name = "radio_portrait").Checked = True))
            m.InfoPageSetupMenuItem.PerformClick()
            m.GraphPageSetupMenuItem.PerformClick()
            Assert.True(m.prnInfoPageSettings.Landscape)
            Assert.False(m.prnGraphPageSettings.Landscape)
            m.TransposeMenuItem.PerformClick()
            Dim before = Pdfs()
            Drive(Click("Print Options", "Print", Sub(f) DirectCast(f, TelteRex.PrintOptionsForm).SelectAllButton.PerformClick()), Click("Print", "OK"))
            m.PrintOpenDialogMenuItem.PerformClick()
            Dim got = NewPdfs(before, 2)
            Assert.True(Landscape(got(0)))
            Assert.True(Pages(got(0)) > 3)
            Dim info = Tool("pdftotext", got(0))
            Assert.Contains("0-60", info)
            Assert.Contains("Max Speed", info)
            Assert.Contains("note line 6", info)
            Assert.False(Landscape(got(1)))
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub RefusalsAndCancelsReturnToTheOptions()
        Dim m = StartMain()
        Try
            Dim msgs = answered.Count
            m.PrintOpenDialogMenuItem.PerformClick()
            Assert.Equal(msgs + 1, answered.Count)
            StartWithTrials(m)
            Dim before = Pdfs()
            Dim previewed = False
            Drive(Click("Print Options", "PrintButton", Sub(f) DirectCast(f, TelteRex.PrintOptionsForm).ClearSelectButton.PerformClick()),
                  Click("Print Options", "PreviewInfoButton", Sub(f) DirectCast(f, TelteRex.PrintOptionsForm).StatisticsCheckBox.Checked = True),
                  Function(f)
                      previewed = f Is m.PrintPreviewDialog1
                      f.Close()
                      Return True
                  End Function,
                  Click("Print Options", "PrintButton"), Click("Print", "Cancel"), Click("Print Options", "Cancel"))
            m.PrintOpenDialogMenuItem.PerformClick()
            Assert.Equal(0, steps.Count)
            Assert.True(previewed)
            Assert.Equal({"Print Error", "Print Error"}, answered.Skip(msgs))
            Pump(3000)
            Assert.Equal(before, Pdfs())
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub PrintAreaUnderTwoInchesIsRefused()
        Dim m = StartWithTrials()
        Try
            Dim msgs = answered.Count, before = Pdfs()
            m.prnInfoPageSettings.Margins = New Drawing.Printing.Margins(100, 100, 500, 500)
            Drive(Click("Print Options", "Print"), Click("Print", "OK"))
            m.PrintStatisticsMenuItem.PerformClick()
            Assert.Equal("Print Error", answered.Last())
            Assert.Equal(msgs + 1, answered.Count)
            Pump(3000)
            Assert.Equal(before, Pdfs())
        Finally
            CloseMain(m)
        End Try
    End Sub

End Class
