Option Strict On
Option Explicit On
Option Infer On

Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Imports Gigasoft.ProEssentials.Enums


Partial Public Class Main
    Inherits Form

    'Initialization
#Region " Initialization Code "
    Friend Sub PrintOpenDialog()

        Try
            ' TrialData(0).inUse stands for "any data loaded"; TrialData must already hold at
            ' least one element, otherwise the exception is logged below and nothing prints.
            If Not TrialData(0).inUse Then
                MessageBox.Show("No data to print.", "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Try
            End If

            ' Fresh documents are created on every call. Because the fields are WithEvents, the
            ' Handles clauses below reattach their BeginPrint/PrintPage handlers to the new
            ' instances.
            PrintDocument1 = New Printing.PrintDocument
            PrintDocument2 = New Printing.PrintDocument

            PrintDocument1.DefaultPageSettings = prnInfoPageSettings
            PrintDocument2.DefaultPageSettings = prnGraphPageSettings

            prnOpts = New PrintOptionsForm(Me)

            prnOpts.prnSettings = prnPrinterSettings
            prnOpts.TitleTextBox.Text = prnTitleText
            prnOpts.GraphCheckBox.Checked = prnPrintGraph
            prnOpts.StatisticsCheckBox.Checked = prnPrintStats
            prnOpts.TrialsSummaryCheckBox.Checked = prnPrintTrials
            prnOpts.CommentsCheckBox.Checked = prnPrintComments
            prnOpts.GraphPrintSizeNumUpDown.Value = prnPrintGraphSize
            prnOpts.DPIComboBox.Text = CStr(prnPrintGraphDPI)

' The preview and cancel paths jump back here. The same prnOpts instance is reshown, so its
' controls keep the user's last choices.
PrintDataDialog:

            If prnOpts.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Try
            End If

            prnTitleText = prnOpts.TitleTextBox.Text
            prnPrintGraph = prnOpts.GraphCheckBox.Checked
            prnPrintStats = prnOpts.StatisticsCheckBox.Checked
            prnPrintTrials = prnOpts.TrialsSummaryCheckBox.Checked
            prnPrintComments = prnOpts.CommentsCheckBox.Checked
            prnPrintGraphSize = CInt(prnOpts.GraphPrintSizeNumUpDown.Value)
            ' Non-numeric or negative DPI text throws here; the outer Catch logs it and the whole
            ' print request ends.
            prnPrintGraphDPI = CInt(Convert.ToUInt32(prnOpts.DPIComboBox.Text))
            prnGraphPreview = prnOpts.printGraphPreview
            prnInfoPreview = prnOpts.printInfoPreview
            prnPrintGraphLandscape = prnGraphPageSettings.Landscape

            ' Graph preview wins over info preview. Nothing is printed on this pass; the user
            ' returns to the options dialog.
            If prnGraphPreview = True Then
                PrintPreviewDialog1.Document = PrintDocument2
                PrintPreviewDialog1.ShowDialog()
                GoTo PrintDataDialog
            End If

            ' prnItem is the first section to print, by priority: 1 statistics, 2 trials, 3
            ' comments.
            Dim printData As Boolean = False
            If prnPrintStats = True Then
                prnItem = 1
                printData = True
            ElseIf prnPrintTrials = True Then
                prnItem = 2
                printData = True
            ElseIf prnPrintComments = True Then
                prnItem = 3
                printData = True
            End If
            If printData = True Then
                If prnInfoPreview = True Then
                    PrintPreviewDialog1.Document = PrintDocument1
                    PrintPreviewDialog1.ShowDialog()
                    GoTo PrintDataDialog
                End If
            End If

            Dim prnDlg As PrintDialog = New PrintDialog()
            ' If no section and no graph is selected, no printer dialog is shown and nothing is
            ' printed.
            If printData = True Or prnPrintGraph = True Then
                prnDlg.PrinterSettings = prnPrinterSettings
                prnDlg.AllowSomePages = False
                prnDlg.AllowCurrentPage = False
                prnDlg.AllowSelection = False

                ' Cancelling the printer choice returns to the options dialog rather than ending
                ' the request.
                If prnDlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    GoTo PrintDataDialog
                End If

                ' for xps or office document image, ignore user copies setting and set to 1.
                If prnDlg.PrinterSettings.PrinterName = "Microsoft XPS Document Writer" Then
                    prnDlg.PrinterSettings.PrintToFile = True
                ElseIf prnDlg.PrinterSettings.PrinterName = "Microsoft Office Document Image Writer" Then
                    prnDlg.PrinterSettings.PrintToFile = True
                End If

                ' The same printer and file settings serve both documents.
                If prnDlg.PrinterSettings.PrintToFile = True Then
                    ' enable print to File and force 1 copy
                    prnDlg.PrinterSettings.Copies = 1S
                    Dim SaveFileDialog1 As SaveFileDialog = New SaveFileDialog()
                    SaveFileDialog1.Title = "Select Save File Name"
                    SaveFileDialog1.InitialDirectory = latestPrintSaveDirectory
                    ' if XPS workaround for stupid save as dialog.
                    If prnDlg.PrinterSettings.PrinterName = "Microsoft XPS Document Writer" Then
                        SaveFileDialog1.FileName = "*.xps"
                        SaveFileDialog1.Filter = "(*.xps)|*.xps"
                    ElseIf prnDlg.PrinterSettings.PrinterName = "Microsoft Office Document Image Writer" Then
                        SaveFileDialog1.FileName = "*.mdi"
                        SaveFileDialog1.Filter = "(*.mdi)|*.mdi"
                    Else
                        SaveFileDialog1.FileName = "*.prn"
                        SaveFileDialog1.Filter = "(*.prn)|*.prn"
                    End If

StartFileName:
                    If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        GoTo PrintDataDialog
                    End If

                    ' An exclusive read open (FileShare.None) fails while another process holds
                    ' the file. The save dialog then repeats until a usable name is chosen or the
                    ' user cancels.
                    If System.IO.File.Exists(SaveFileDialog1.FileName) = True Then
                        Try
                            Dim inFile As FileStream = File.Open(SaveFileDialog1.FileName, FileMode.Open, FileAccess.Read, FileShare.None)
                            inFile.Close()
                        Catch exIO As Exception
                            MessageBox.Show("File selected is inaccessible or in use by another process." & vbCrLf & _
                                            "Please close the file or choose a different file name.", "Print To File")
                            GoTo StartFileName
                        End Try

                    End If
                    ' Seeds the save dialog's starting folder the next time.
                    latestPrintSaveDirectory = Path.GetDirectoryName(SaveFileDialog1.FileName)
                    prnDlg.PrinterSettings.PrintFileName = SaveFileDialog1.FileName
                End If

                ' Kept so the next PrintOpenDialog call starts from this printer choice.
                prnPrinterSettings = prnDlg.PrinterSettings
            End If

            If printData = True Then
                ' This will be cleaned up in the BeginPrint event of the print document
                PrintDocument1.DocumentName = "TelteRex Info"
                PrintDocument1.PrinterSettings = CType(prnPrinterSettings.Clone(), Printing.PrinterSettings)
                PrintDocument1.PrinterSettings.Copies = 1S
                ' Copies are made by printing the whole document Copies times. Each Print call
                ' raises BeginPrint, which resets the section indexes so every copy starts at the
                ' beginning.
                For i = 0 To prnPrinterSettings.Copies - 1
                    PrintDocument1.Print()
                Next
            End If

            If prnPrintGraph = True And prnOpts.printGraphPreview = False Then
                PrintDocument2.DocumentName = "TelteRex Graph"
                PrintDocument2.PrinterSettings = CType(prnPrinterSettings.Clone(), Printing.PrinterSettings)
                PrintDocument2.PrinterSettings.Copies = 1S
                ' appending " - Graph" to the file name to ensure different files name from info print if selected.
                If printData = True And prnPrinterSettings.PrintToFile = True Then
                    Dim ext As String = Path.GetExtension(PrintDocument2.PrinterSettings.PrintFileName)
                    Dim fNewName As String = Path.GetFileNameWithoutExtension(PrintDocument2.PrinterSettings.PrintFileName) & " - Graph"
                    Dim dirName As String = Path.GetDirectoryName(PrintDocument2.PrinterSettings.PrintFileName)
                    PrintDocument2.PrinterSettings.PrintFileName = IO.Path.Combine(dirName, fNewName & ext)
                End If
                For i = 0 To prnPrinterSettings.Copies - 1
                    PrintDocument2.Print()
                Next
            End If

        Catch ex As Exception
            log.LogException(ex)
        Finally
            If prnOpts IsNot Nothing Then prnOpts.Dispose()
        End Try

    End Sub
    Friend Sub PrintGraph(useDialog As Boolean)
        Try
            If useDialog = True Then
                Graph.Graph.PeFunction.Dialog.Print(True, 0, 0)
            Else
                Graph.Graph.PeFunction.PrintGraph(0, 0, DefOrientation.Portrait) 'print the graph to currently selected printer
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Friend Sub PrintTrialsInfo()

        Try
            If Not TrialData(0).inUse Then
                MessageBox.Show("No data to print.", "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Try
            End If

            ' The flags are saved and restored so a single-section print leaves the remembered
            ' selection unchanged. PrintOpenDialog catches its own exceptions, so the restore
            ' always runs.
            Dim tempStats As Boolean = prnPrintStats
            Dim tempTrials As Boolean = prnPrintTrials
            Dim tempComments As Boolean = prnPrintComments
            Dim tempGraph As Boolean = prnPrintGraph

            ' These only preset the option checkboxes; the user can still change them in the
            ' dialog.
            prnPrintStats = False
            prnPrintTrials = True
            prnPrintComments = False
            prnPrintGraph = False

            PrintOpenDialog()

            prnPrintStats = tempStats
            prnPrintTrials = tempTrials
            prnPrintComments = tempComments
            prnPrintGraph = tempGraph

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    Friend Sub PrintTrialsComments()

        Try
            If Not TrialData(0).inUse Then
                MessageBox.Show("No data to print.", "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Try
            End If

            Dim tempStats As Boolean = prnPrintStats
            Dim tempTrials As Boolean = prnPrintTrials
            Dim tempComments As Boolean = prnPrintComments
            Dim tempGraph As Boolean = prnPrintGraph

            prnPrintStats = False
            prnPrintTrials = False
            prnPrintComments = True
            prnPrintGraph = False

            PrintOpenDialog()

            prnPrintStats = tempStats
            prnPrintTrials = tempTrials
            prnPrintComments = tempComments
            prnPrintGraph = tempGraph

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    Friend Sub PrintStatistics()

        Try
            If Not TrialData(0).inUse Then
                MessageBox.Show("No data to print.", "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Try
            End If

            Dim tempStats As Boolean = prnPrintStats
            Dim tempTrials As Boolean = prnPrintTrials
            Dim tempComments As Boolean = prnPrintComments
            Dim tempGraph As Boolean = prnPrintGraph

            prnPrintStats = True
            prnPrintTrials = False
            prnPrintComments = False
            prnPrintGraph = False

            PrintOpenDialog()

            prnPrintStats = tempStats
            prnPrintTrials = tempTrials
            prnPrintComments = tempComments
            prnPrintGraph = tempGraph

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

#End Region 'Initialization

    ' This routine prints the Graph to the desired printer/file
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
        Handles PrintDocument2.PrintPage

        Try
            Dim graphics As Drawing.Graphics = e.Graphics

            ' This code creates the right size image and prints it.
            ' scale the graph percent to the largest that will fit
            ' when the image is printed. Currently assumes margins are equal.
            ' Modify the settings the page to set left Top start pos
            ' so additional margins will need work.

            ' Ratio of image height to image width
            Dim pass1 As Single = CSng(8.5 / 11)
            ' Sets image width, the drawing image function scales to to image to the width given
            Dim imageWidth As Single = CSng(e.PageBounds.Width * 10 / 11 * (prnPrintGraphSize / 100.0))
            ' PageBounds and Margins are in hundredths of an inch. Example: Letter portrait, 850
            ' wide, size 100 gives 850*10/11 = 772.7. With 100 margins the available width is 650,
            ' so the width becomes 650 and the height 650*8.5/11 = 502.3.
            Dim availableWidth As Single = e.PageBounds.Width - prnGraphPageSettings.Margins.Left - prnGraphPageSettings.Margins.Right
            imageWidth = Math.Min(imageWidth, availableWidth)
            Dim imageHeight As Single = imageWidth * pass1

            Dim availableHeight As Single = e.PageBounds.Height - prnGraphPageSettings.Margins.Top - prnGraphPageSettings.Margins.Bottom
            ' Width and height shrink by the same factor, keeping the 8.5:11 ratio when height is
            ' the limit.
            If availableHeight < imageHeight Then
                imageWidth = imageWidth * (availableHeight / imageHeight)
                imageHeight = availableHeight
            End If

            ' set the desired dpi for image PE printing 300 or higher is recommended. As print size increases
            ' the required DPI also increases to maintain scaling.
            ' Possibly do not exceed intrinsic graph pixel density, for PE with 600h x 288w 
            ' display size is 72 dpi. Higher dpi will be needed for poster size prints to have decent 
            ' large fonts. Determine DPI based on the required print size of the print.
            ' For our PE 600 x 228w display the recommend DPI of 300 transforms to a 4 x 8.33 in display.
            ' This translates to a very readable font. Note that the page size is 8.33 x 4.16 at a 72 dpi. 
            Graph.Graph.PeUserInterface.Dialog.ExportImageDpi = CInt(prnPrintGraphDPI)

            ' Scale the image to use the max available width or height.
            Dim dPix As Integer = CInt(Graph.Graph.PeUserInterface.Dialog.ExportImageDpi * (imageWidth / 100.0F))
            Dim dPiy As Integer = CInt(Graph.Graph.PeUserInterface.Dialog.ExportImageDpi * (imageHeight / 100.0F))

            ' Local bmp is an image in memory scaled to the required size. 
            Using bmp As Image = Graph.Graph.PeFunction.Image.BitmapToImage(dPix, dPiy)

                ' draw the image.
                graphics.DrawImage(bmp, prnGraphPageSettings.Margins.Left, prnGraphPageSettings.Margins.Top)
            End Using
            ' The graph always prints as a single page.
            e.HasMorePages = False

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ' This code sets the locations of the info or statistics print code
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) _
        Handles PrintDocument1.BeginPrint

        Try
            ' initialize indexes
            prnStatIndex = 0
            prnTrialIndex = 0

            ' store page margins and bounds for info and stats pages.
            prnMarginLeft = prnInfoPageSettings.Margins.Left
            prnMarginRight = prnInfoPageSettings.Margins.Right
            prnMarginTop = prnInfoPageSettings.Margins.Top
            prnMarginBottom = prnInfoPageSettings.Margins.Bottom

            ' PaperSize is given in portrait dimensions, so landscape swaps width and height.
            ' Example: Letter with 100 margins gives 650 x 900 portrait and 900 x 650 landscape.
            If prnInfoPageSettings.Landscape = True Then
                prnPageWidth = prnInfoPageSettings.PaperSize.Height - prnMarginLeft - prnMarginRight
                prnPageHeight = prnInfoPageSettings.PaperSize.Width - prnMarginTop - prnMarginBottom
            Else
                prnPageWidth = prnInfoPageSettings.PaperSize.Width - prnMarginLeft - prnMarginRight
                prnPageHeight = prnInfoPageSettings.PaperSize.Height - prnMarginTop - prnMarginBottom
            End If

            ' note: 1/10th inch margin already accounted for in printing code
            prnMaxPageLoc = prnPageHeight + prnMarginTop

            ' Print overflow error check if page smaller than min
            If prnPageWidth < 200 Or prnPageHeight < 200 Then
                MessageBox.Show("Printing area too small. Minimum width and height are 2 inches.", "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

#Region " Windows Form Designer generated code "

#End Region

End Class
