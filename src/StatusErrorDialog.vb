''' <summary>
''' Displays error records held by the Main object one at a time, reading them through Main's in,
''' out and view pointers and its Error* methods. On load the view pointer is set to the out pointer
''' and that record is shown; Next and Prev let Main move the view pointer and display the index it
''' returns. Clear deletes the viewed record, reloads at the same view pointer, and calls
''' MarkStatusLabel(0) once no records remain, while Clear All empties the records and closes with
''' OK. Close returns OK when no records remain and Cancel otherwise; Escape clicks Close.
''' </summary>
Public Class StatusErrorDialog
    Private main As Main
    Private log As LogHandler

    Public Sub New(ByRef main As Main)
        Me.main = main
        Me.log = main.log

        InitializeComponent()
    End Sub

    Private Sub Form_KeyDown(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown
        Try
            ' KeyPreview lets the form catch Escape before the focused button does.
            If e.KeyValue = Keys.Escape Then
                CloseButton.PerformClick()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub StatusErrorDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            main.errorViewPtr = main.errorOutPtr
            LoadError(main.errorViewPtr)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub Close_Button_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        If main.ErrorNoRecords() Then
            DialogResult = DialogResult.OK
        Else
            DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub ClearAllButton_Click(sender As Object, e As EventArgs) Handles ClearAllButton.Click
        Try
            main.ErrorEmptyRecords()
            LoadError(main.errorOutPtr)
            DialogResult = DialogResult.OK
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        Try
            main.ErrorDeleteRecord(main.errorViewPtr)
            LoadError(main.errorViewPtr)

            If main.ErrorNoRecords() Then
                main.MarkStatusLabel(0)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub LoadError(index As Integer)
        Try
            ErrorTextBox.Text = main.errorData(index).Text
            ErrorTypeLabel.Text = main.errorData(index).Type
            InLabel.Text = "In: " & CStr(main.errorInPtr)
            OutLabel.Text = "Out: " & CStr(main.errorOutPtr)
            ViewLabel.Text = "Vw: " & CStr(main.errorViewPtr)
            MsgNumLabel.Text = "Msg: " & CStr(main.ErrorGetMessageNum(index)) & " of " & CStr(main.ErrorGetNumMessages())
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Try
            Dim index As Integer = main.ErrorIncrementViewPtr()
            LoadError(index)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PrevButton_Click(sender As Object, e As EventArgs) Handles PrevButton.Click
        Try
            Dim index As Integer = main.ErrorDecrementViewPtr()
            LoadError(index)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

End Class
