''' <summary>
''' Edits the comment of one trial. Only OK writes main.TrialData(trialindex).trialComment; Cancel,
''' Escape and the close box leave it as it was.
''' </summary>
Public Class TrialCommentDialog

    Private main As Main
    Private log As LogHandler
    Private tidx As Integer
    Private markChanged As Boolean

    ''' <param name="markChanged">True: an OK that changes the comment also marks the trial as
    ''' changed (unsaved) through Main.MarkTrialChanged.</param>
    Friend Sub New(ByRef main As Main, trialindex As Integer, markChanged As Boolean)
        Me.main = main
        Me.log = main.log
        Me.tidx = trialindex
        Me.markChanged = markChanged
        InitializeComponent()
    End Sub

    Private Sub TrialCommentDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Text = "Trial Comment - " & main.TrialData(tidx).fileName
            ' Comments keep CrLf between lines (no CrLf after the last), as the .rad reader builds them.
            If main.TrialData(tidx).trialComment IsNot Nothing Then
                CommentTextBox.Lines = Split(main.TrialData(tidx).trialComment, vbCrLf)
            End If
            CommentTextBox.SelectionStart = CommentTextBox.TextLength
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The lines are joined with CrLf whatever line break the text box uses (Mono uses Lf). The
    ''' callers refresh their own views after OK; this only stores the text and marks the trial.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' Blank lines are left out: the .rad reader skips them, so they would upset its line count.
            Dim comment As String = String.Join(vbCrLf, CommentTextBox.Lines.Where(Function(l) l.Trim() <> ""))
            ' A Nothing comment compares equal to "", so opening and closing an empty comment
            ' changes nothing. An emptied comment is stored as Nothing, which the writers save as
            ' no comment lines.
            If comment <> main.TrialData(tidx).trialComment Then
                main.TrialData(tidx).trialComment = If(comment = "", Nothing, comment)
                If markChanged Then main.MarkTrialChanged(tidx, True)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
        DialogResult = DialogResult.OK
    End Sub

End Class
