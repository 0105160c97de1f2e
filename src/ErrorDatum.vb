' Plain record of one error, holding its text, a type label and an index number.
Imports System.Math
Imports Gigasoft.ProEssentials.Enums
Imports Gigasoft.ProEssentials
Imports Teroid.NeedleGauge

Public Class ErrorDatum
    Public Text As String = ""
    ''' <summary>
    ''' A new instance reports "No Errors" until a type is assigned.
    ''' </summary>
    Public Type As String = "No Errors"
    Public indexNum As Integer = 0
End Class
