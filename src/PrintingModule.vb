Option Strict On

''' <summary>
''' Helpers for the printed info report.
''' </summary>
Module PrintingModule

    ''' <summary>
    ''' Lines in a trial comment, counted as SaveProcData counts them: 0 for Nothing, otherwise 1
    ''' plus one per CR. Example: "a" &amp; vbCrLf &amp; "b" gives 2.
    ''' </summary>
    Friend Function GetNumTextLines(text As String) As Integer
        If text Is Nothing Then Return 0
        Return 1 + text.Count(Function(c) c = ControlChars.Cr)
    End Function

End Module
