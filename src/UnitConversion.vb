Option Strict On

''' <summary>
''' Unit systems, their names and conversions. Display and radar units share one index: 1 US (mph,
''' g, feet), 2 Metric (kph, g, meters), 3 SI (m/s, m/s/s, meters), 4 Nautical (knots, knots/s,
''' nautical miles). Index 0 is an unused placeholder in every table.
''' </summary>
Module UnitConversion

    Friend Const MPHtoMPS As Double = 0.44704           'mph to meters/sec
    Friend Const KPHtoMPS As Double = 1 / 3.6           'kph to meters/sec
    Friend Const GtoMPSPS As Double = 9.80665           'g to meters/sec/sec
    Private Const KnotToMPS As Double = 1852 / 3600     'knot to meters/sec

    ' The SI value of one unit of each system, by units index
    Private ReadOnly speedFactors As Double() = {1, MPHtoMPS, KPHtoMPS, 1, KnotToMPS}
    Private ReadOnly accelFactors As Double() = {1, GtoMPSPS, GtoMPSPS, 1, KnotToMPS}
    Private ReadOnly distFactors As Double() = {1, 0.3048, 1, 1, 1852}

    Friend ReadOnly DisplayUnitsNames As String() = {"", "US", "Metric", "SI", "Nautical"}
    Friend ReadOnly RadarUnitsNames As String() = {"", "MPH", "KPH", "M/S", "Knots"}
    Friend ReadOnly SpeedUnitsNames As String() = {"", "mph", "kph", "m/s", "knots"}
    Friend ReadOnly AccelUnitsNames As String() = {"", "g", "g", "m/s/s", "knots/s"}
    Friend ReadOnly DistanceUnitsNames As String() = {"", "feet", "meters", "meters", "naut. mi."}

    ''' <summary>
    ''' Radar gun units in units-index order; only the count of names is used (an index read from a
    ''' file must be below it).
    ''' </summary>
    Friend Enum RadarGunUnits As Integer
        None = 0
        MPH = 1
        KPH = 2
        MPS = 3
        Knots = 4
    End Enum

    ''' <summary>Converts a speed from one units index to another. Example: (1, 2, 60) gives 96.56.</summary>
    Friend Function XlateSpeedUnits(fromIndex As Integer, toIndex As Integer, value As Single) As Single
        Return Xlate(speedFactors, fromIndex, toIndex, value)
    End Function

    Friend Function XlateAccelUnits(fromIndex As Integer, toIndex As Integer, value As Single) As Single
        Return Xlate(accelFactors, fromIndex, toIndex, value)
    End Function

    Friend Function XlateDistUnits(fromIndex As Integer, toIndex As Integer, value As Single) As Single
        Return Xlate(distFactors, fromIndex, toIndex, value)
    End Function

    ' value * factor(from) / factor(to); an index outside 1 to 4 leaves the value as it is.
    Private Function Xlate(factors As Double(), fromIndex As Integer, toIndex As Integer, value As Single) As Single
        If fromIndex < 1 OrElse fromIndex > 4 OrElse toIndex < 1 OrElse toIndex > 4 Then Return value
        Return CSng(value * factors(fromIndex) / factors(toIndex))
    End Function

End Module
