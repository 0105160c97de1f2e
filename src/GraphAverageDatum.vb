''' <summary>
''' Holds one graph's title, units and x-range with parallel per-trial averages and names, resized
''' together keeping existing entries.
''' </summary>
Public Class GraphAverageDatum
    Friend Title As String
    Friend XUnits As String
    Friend StartX As Single
    Friend EndX As Single
    Friend YUnits As String

    Friend Avgs As Single()
    Friend TrialNames As String()

    Friend Sub ResizeGraphAverageDatum(length As Integer)
        ReDim Preserve Avgs(length - 1)
        ReDim Preserve TrialNames(length - 1)
    End Sub

End Class
