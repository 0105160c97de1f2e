' A modal dialog where the user picks which report sections to print (graph, statistics, trials
' summary, comments) and whether to print or preview. It also edits the page setup for two print
' documents held by the main form. The caller reads DialogResult and the two preview flags after
' the dialog closes: OK means a print or preview was chosen, and Cancel comes from the Cancel
' button or Escape. Page setup changes are written to the main form as soon as that dialog is
' accepted, so they stay even if this form is then cancelled.
Option Strict Off
Option Explicit On

Public Class PrintOptionsForm
    Dim mainForm As Main
    Private cancelFile As Boolean
    ''' <summary>
    ''' At most one of these two flags is True when the dialog returns OK. Both False means print
    ''' directly rather than preview.
    ''' </summary>
    Friend printGraphPreview As Boolean = False
    Friend printInfoPreview As Boolean = False
    Friend prnSettings As Printing.PrinterSettings
    ''' <summary>
    ''' Keeps the main form for its log and page settings. KeyPreview lets the form see Escape
    ''' before the focused control does.
    ''' </summary>
    Public Sub New(ByRef main As Main)
        MyBase.New()
        Me.mainForm = main
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        KeyPreview = True


    End Sub
    Private Sub PrintOptionsForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            'check for escape
            If e.KeyValue = Keys.Escape Then
                ' SuppressKeyPress stops the focused control from also handling Escape. Setting
                ' DialogResult closes the modal form with Cancel.
                e.SuppressKeyPress = True
                DialogResult = Windows.Forms.DialogResult.Cancel
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub CancelButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton1.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try
    End Sub

    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        Try
            ' Printing needs at least one section checked. Otherwise the warning is shown and the
            ' dialog stays open, because DialogResult is left unset.
            If SomethingToPrint() Then
                printInfoPreview = False
                printGraphPreview = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MessageBox.Show("Nothing is selected to print.", "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try
    End Sub

    Private Sub PreviewInfoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewInfoButton.Click
        Try
            If SomethingToPrint() Then
                ' Same check as Print, but asks for a preview of the info pages.
                printInfoPreview = True
                printGraphPreview = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MessageBox.Show("Nothing is selected to print.", "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try
    End Sub

    Private Sub PreviewGraphButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewGraphButton.Click
        Try
            ' Unlike the other two buttons, graph preview does not consult the checkboxes before
            ' closing with OK.
            printInfoPreview = False
            printGraphPreview = True
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try
    End Sub

    Private Sub PageSetupInfoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupInfoButton.Click
        Try
            ' The dialog starts from the main form's stored info settings, so earlier edits carry
            ' over between openings.
            PageSetupDialog1.PageSettings = mainForm.prnInfoPageSettings
            If PageSetupDialog1.ShowDialog = DialogResult.OK Then
                ' Each margin is raised to the printer's hard margin so content is not placed in
                ' the unprintable area. Both values are in hundredths of an inch, so a Left of 10
                ' with HardMarginX 25 becomes 25.
                If PageSetupDialog1.PageSettings.Margins.Left < PageSetupDialog1.PageSettings.HardMarginX Then PageSetupDialog1.PageSettings.Margins.Left = PageSetupDialog1.PageSettings.HardMarginX
                If PageSetupDialog1.PageSettings.Margins.Right < PageSetupDialog1.PageSettings.HardMarginX Then PageSetupDialog1.PageSettings.Margins.Right = PageSetupDialog1.PageSettings.HardMarginX
                If PageSetupDialog1.PageSettings.Margins.Top < PageSetupDialog1.PageSettings.HardMarginY Then PageSetupDialog1.PageSettings.Margins.Top = PageSetupDialog1.PageSettings.HardMarginY
                If PageSetupDialog1.PageSettings.Margins.Bottom < PageSetupDialog1.PageSettings.HardMarginY Then PageSetupDialog1.PageSettings.Margins.Bottom = PageSetupDialog1.PageSettings.HardMarginY
                ' Stores the settings for the next opening and applies them to PrintDocument1, the
                ' document the main form pairs with the info settings.
                mainForm.prnInfoPageSettings = PageSetupDialog1.PageSettings
                mainForm.PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try
    End Sub

    Private Sub SelectAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click
        Try
            ' Select All and Clear set all four section boxes together. Any exception is ignored.
            GraphCheckBox.Checked = True
            StatisticsCheckBox.Checked = True
            TrialsSummaryCheckBox.Checked = True
            CommentsCheckBox.Checked = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ClearSelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearSelectButton.Click
        Try
            GraphCheckBox.Checked = False
            StatisticsCheckBox.Checked = False
            TrialsSummaryCheckBox.Checked = False
            CommentsCheckBox.Checked = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True as soon as any of the four boxes is checked, and False if none is checked. If
    ''' reading a box throws, the error is logged and the function returns False.
    ''' </summary>
    Private Function SomethingToPrint() As Boolean
        SomethingToPrint = False
        Try
            If GraphCheckBox.Checked = True Then
                SomethingToPrint = True
            ElseIf StatisticsCheckBox.Checked = True Then
                SomethingToPrint = True
            ElseIf TrialsSummaryCheckBox.Checked = True Then
                SomethingToPrint = True
            ElseIf CommentsCheckBox.Checked = True Then
                SomethingToPrint = True
            End If
        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try
    End Function

    Private Sub PageSetupGraphButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupGraphButton.Click
        Try
            ' Mirrors the info page setup, but uses the graph settings and PrintDocument2.
            PageSetupDialog1.PageSettings = mainForm.prnGraphPageSettings
            If PageSetupDialog1.ShowDialog = DialogResult.OK Then
                If PageSetupDialog1.PageSettings.Margins.Left < PageSetupDialog1.PageSettings.HardMarginX Then PageSetupDialog1.PageSettings.Margins.Left = PageSetupDialog1.PageSettings.HardMarginX
                If PageSetupDialog1.PageSettings.Margins.Right < PageSetupDialog1.PageSettings.HardMarginX Then PageSetupDialog1.PageSettings.Margins.Right = PageSetupDialog1.PageSettings.HardMarginX
                If PageSetupDialog1.PageSettings.Margins.Top < PageSetupDialog1.PageSettings.HardMarginY Then PageSetupDialog1.PageSettings.Margins.Top = PageSetupDialog1.PageSettings.HardMarginY
                If PageSetupDialog1.PageSettings.Margins.Bottom < PageSetupDialog1.PageSettings.HardMarginY Then PageSetupDialog1.PageSettings.Margins.Bottom = PageSetupDialog1.PageSettings.HardMarginY
                mainForm.prnGraphPageSettings = PageSetupDialog1.PageSettings
                mainForm.PrintDocument2.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try
    End Sub

    Private Sub PrintOptionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'set help file info
            HelpProvider1.HelpNamespace = appFilePath & helpFileName
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
            HelpProvider1.SetHelpKeyword(Me, helpPrinting)

        Catch ex As Exception
            mainForm.log.LogException(ex)
        End Try
    End Sub
End Class
