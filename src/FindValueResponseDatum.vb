''' <summary>
''' Groups three Friend fields: a Boolean valid flag, Single value and Integer location.
''' </summary>
Public Class FindValueResponseDatum
    Friend valid As Boolean
    Friend value As Single
    Friend location As Integer
End Class
