Imports System.Math

''' <summary>
''' Processing steps for one trial held by main. Methods log exceptions rather than passing them to
''' the caller, so callers see default results instead of errors.
''' </summary>
Public Class MathClass

    Private main As Main
    Private log As LogHandler
    Private config As SetupConfig

    '######## Utility functions ########

    Friend Sub New(ByRef main As Main)
        config = main.Config
        Me.main = main
        log = main.log
    End Sub

    '####################
    '######## Data Processing and Modification functions ########

    Friend Function CopyRawTrialData(ByVal trialindex As Integer) As Boolean
        'copy raw data array to proc data array
        Try
            'store raw data in proc array for later processing
            main.ResizeProcTrialData(main.TrialData(trialindex).procData.Length, trialindex)
            With main.TrialData(trialindex)
                .procTimeLine = .rawTimeLine
                .procData = .rawData
            End With
        Catch ex As Exception
            log.LogException(ex)
        End Try

        ' Always returns True, even after a logged exception.
        Return True
    End Function

    ''' <summary>
    ''' Runs a fixed order: trim, unit conversion, dropout marking, exclusion, interpolation,
    ''' extrapolation, filtering, then acceleration and distance. Each skip flag leaves its arrays
    ''' as an earlier run left them. Always returns True, even when a step logged an exception.
    ''' </summary>
    Friend Function ProcessTrialData(ByRef trial As TrialDatum, Optional ByVal skipTrim As Boolean = False, Optional ByVal skipdropout As Boolean = False, Optional ByVal skipExclude As Boolean = False, Optional ByVal skipinterp As Boolean = False, Optional ByVal skipextrap As Boolean = False, Optional ByVal skipfilter As Boolean = False, Optional ByVal skipAclDst As Boolean = False) As Boolean
        Try
            ' Too short to process. Raw values are copied without resizing or unit conversion, so
            ' trimData, procData, sampleNum and inclPoint must already hold at least
            ' rawData.Length entries. All later steps are skipped.
            If trial.rawData.Length < smallestTrialSize Then
                For zzz As Integer = 0 To trial.rawData.Length - 1
                    trial.trimData(zzz) = trial.rawData(zzz)
                    trial.procData(zzz) = trial.rawData(zzz)
                    trial.sampleNum(zzz) = zzz
                    trial.inclPoint(zzz) = True
                Next
                Exit Try
            End If
            If Not skipTrim Then
                'trim zeros data
                TrimTrialData(trial)
                ' Conversion comes before dropout marking, so the slope and repeat tests see
                ' display units. The first call sets displayUnitsIndex to the value it already
                ' holds, so the second call converts with the same pair.
                TranslateDataUnits(trial, 1, trial.radarUnitsIndex, trial.displayUnitsIndex)
                TranslateDataUnits(trial, 2, trial.radarUnitsIndex, trial.displayUnitsIndex)
                ' Trimming rebuilds the arrays from rawData, so no extrapolated samples remain.
                ' With skipTrim set, the counts from the last run are kept and TrimExcluded
                ' removes the old start ramp.
                trial.extrapStartInsPts = 0
                trial.extrapEndInsPts = 0
            End If

            ' A trimmed trace below the minimum is left unprocessed, with every sample included.
            If trial.trimData.Length < smallestTrialSize Then
                For zzz As Integer = 0 To trial.trimData.Length - 1
                    trial.procData(zzz) = trial.trimData(zzz)
                    trial.sampleNum(zzz) = zzz
                    trial.inclPoint(zzz) = True
                Next
                Exit Try
            End If

            If Not skipdropout Then
                ' With dropout processing off, inclPoint keeps the all-included flags from
                ' trimming.
                If config.FilterProfile.dropOutProcess Then
                    'identify dropouts
                    ProcessDropOuts(trial)
                Else
                    'Copy trim data to proc data array
                    For zzz As Integer = 0 To trial.trimData.Length - 1
                        trial.procData(zzz) = trial.trimData(zzz)
                    Next
                End If
            End If

            If Not skipExclude Then
                TrimExcluded(trial)
            End If

            If Not skipinterp Then
                ' Interpolation only fills samples flagged by ProcessDropOuts, so it follows the
                ' same setting.
                If config.FilterProfile.dropOutProcess Then
                    'Interpolate over dropouts
                    ProcessInterpolation(trial)
                End If
            End If

            ' Runs after exclusion and interpolation, so the slope estimates use filled data. It
            ' runs before filtering, so the inserted ramps are filtered with the trace.
            If Not skipextrap Then
                'extraplote lost start and end data
                ExtrapolateTrialData(trial)
            End If

            If Not skipfilter Then
                'Leave AccelDecel traces unfiltered.  Will be filtered at higher level.
                If trial.dataTypeIndex <> 4 Then
                    FilterTrialData(trial)
                End If
            End If

            'calculate accel and dist curves from proc data
            If Not skipAclDst Then
                CalculateAccelDist(trial)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return True
    End Function
    Friend Function PostProcessTrialData(ByRef trial As TrialDatum) As Boolean
        Try
            For tmpint1 As Integer = 0 To config.FilterProfile.extProcNum - 1
            Next tmpint1
            Return True
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
    'Main trial data processing functions
    Friend Sub TrimTrialData(ByRef trial As TrialDatum)
        'read in datafile, parseARC, throw away pre and post run 0's
        'Re-Dim data array based on output.
        'send data to output array (cut all points before and after time specified)
        Dim zzz As Integer
        Dim totalSize As Integer
        Dim trimStart As Integer = 0
        Dim trimEnd As Integer = 0

        ' Only leading and trailing exact zeros are dropped; interior zeros stay. Raw [0, 0, 5, 7,
        ' 0, 6, 0] gives trimStart 2, trimEnd 1 and trimData [5, 7, 0, 6]. An all-zero trace ends
        ' with trimStart = totalSize, the second loop does not run, and the size becomes 0.
        Try
            totalSize = trial.rawData.Length
            For zzz = 0 To totalSize - 1
                If trial.rawData(zzz) <> 0 Then
                    Exit For
                End If
                trimStart = trimStart + 1
            Next
            For zzz = totalSize - 1 To trimStart Step -1
                If trial.rawData(zzz) <> 0 Then
                    Exit For
                End If
                trimEnd = trimEnd + 1
            Next
            Dim trimSize As Integer = totalSize - trimStart - trimEnd
            main.ResizeProcTrialData(trimSize, trial)
            For zzz = 0 To trimSize - 1 Step 1
                trial.trimData(zzz) = trial.rawData(zzz + trimStart)
                trial.procData(zzz) = trial.trimData(zzz)
                trial.sampleNum(zzz) = zzz
                trial.inclPoint(zzz) = True
                ' The timeline is taken from the start of rawTimeLine, not offset by trimStart.
                trial.procTimeLine(zzz) = trial.rawTimeLine(zzz)
            Next
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Marks samples for exclusion and never changes values. Each slope is measured against the
    ''' last accepted sample, not the previous one, so a run of dropouts keeps one reference.
    ''' Example: last accepted 30 at t = 1.00 and current 20 at t = 1.01 give |-10 / 0.01| = 1000.
    ''' Sample 0 is always kept.
    ''' </summary>
    Private Sub ProcessDropOuts(ByRef trial As TrialDatum)
        'use data - initial point to search from then scan till next zero point found.
        'start at next zero point and scan till first non-zero point
        '
        Try
            Dim totalSize As Integer = trial.trimData.Length
            Dim zzz As Integer
            Dim startPoint As Integer = 0
            Dim tmpsng1 As Single
            trial.inclPoint(0) = True
            tmpsng1 = config.FilterProfile.trimRangeLimit
            If trial.dataTypeIndex = 1 Then
                'need to increase range limit when processing decel only traces.
                'Max decel should be as much as 2.5 times faster than max acceleration when engine applied.
                tmpsng1 = tmpsng1 * mathDecelLimitFactor
            End If
            'check each point against prior point for a drop off point.  If dropout, mark point for exclusion
            For zzz = 1 To totalSize - 1
                trial.inclPoint(zzz) = True
                If config.FilterProfile.trimRange Then
                    If Abs((trial.trimData(zzz) - trial.trimData(startPoint)) / (trial.procTimeLine(zzz) - trial.procTimeLine(startPoint))) > tmpsng1 Then trial.inclPoint(zzz) = False
                End If
                If config.FilterProfile.trimRepeated Then
                    ' This test compares with the immediately previous sample even when that
                    ' sample was excluded. In a flat stretch, only the first value of the stretch
                    ' survives.
                    If trial.trimData(zzz) = trial.trimData(zzz - 1) Then trial.inclPoint(zzz) = False
                End If
                If config.FilterProfile.trimZeros Then
                    If trial.trimData(zzz) = 0 Then trial.inclPoint(zzz) = False
                End If
                ' Only accepted samples move the reference point.
                If trial.inclPoint(zzz) Then startPoint = zzz
            Next
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    Private Sub ProcessInterpolation(ByRef trial As TrialDatum)
        Try
            ' Index 0, and any unlisted value, leaves procData unchanged, including the excluded
            ' samples.
            Select Case config.FilterProfile.interpolationTypeIndex
                Case 1
                    ProcessLinearInterpolation(trial)
                Case 3
                    ProcessDifferencesInterpolation(trial)
                Case 2
                    ProcessQuadraticInterpolation(trial)
                Case 0

            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Works in two stages. First it drops extrapStartInsPts samples left at the front by an
    ''' earlier ExtrapolateStart, shifting only trimData, procData and inclPoint. Then it cuts
    ''' leading and trailing excluded samples. Interior excluded samples stay for interpolation. If
    ''' no sample is included, the trace becomes empty.
    ''' </summary>
    Private Sub TrimExcluded(ByRef trial As TrialDatum)
        'remove points marked for exclusion
        'points are compressed to the beginning of the array, then the array is resized.
        Try
            Dim zzz As Integer
            Dim totalSize As Integer = trial.trimData.Length
            Dim trimSize As Integer = totalSize - trial.extrapStartInsPts
            Dim trimStart As Integer = 0
            Dim trimEnd As Integer = 0

            If trial.extrapStartInsPts <> 0 Then
                For zzz = 0 To totalSize - trial.extrapStartInsPts - 1
                    trial.trimData(zzz) = trial.trimData(zzz + trial.extrapStartInsPts)
                    trial.procData(zzz) = trial.procData(zzz + trial.extrapStartInsPts)
                    trial.inclPoint(zzz) = trial.inclPoint(zzz + trial.extrapStartInsPts)
                Next
                main.ResizeProcTrialData(trimSize, trial)
            End If

            'remove points marked for exclusion
            'points are compressed to the beginning of the array, then the array is resized.
            trimStart = 0
            trimEnd = 0
            totalSize = trial.trimData.Length
            If trial.inclPoint(0) Then
                trimStart = 0
            Else
                For zzz = 1 To totalSize - 1
                    If trial.inclPoint(zzz) Then
                        ' zzz - 1 keeps the one excluded sample just before the first included
                        ' one. Flags F F T T give trimStart 1 and keep F T T.
                        trimStart = zzz - 1
                        Exit For
                    End If

                Next
            End If
            For zzz = totalSize - 1 To trimStart Step -1
                If trial.inclPoint(zzz) Then Exit For
                trimEnd = trimEnd + 1
            Next

            trimSize = totalSize - trimStart - trimEnd
            If trimStart <> 0 Then
                For zzz = 0 To trimSize - 1 Step 1
                    trial.trimData(zzz) = trial.trimData(zzz + trimStart)
                    trial.procData(zzz) = trial.procData(zzz + trimStart)
                    trial.inclPoint(zzz) = trial.inclPoint(zzz + trimStart)
                    trial.procAccel(zzz) = trial.procAccel(zzz + trimStart)
                    trial.procDist(zzz) = trial.procDist(zzz + trimStart)
                    trial.sampleNum(zzz) = zzz
                    ' Times are re-read from rawTimeLine at the new index, so the kept samples
                    ' take the first trimSize raw times.
                    trial.procTimeLine(zzz) = trial.rawTimeLine(zzz)
                Next
            End If
            main.ResizeProcTrialData(trimSize, trial)

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' calcDataTypeIndex ends as the detected run type, or 5 when the expected run is missing. In
    ''' that case a warning is shown and extrapolation stops. For accel-decel runs, a missing decel
    ''' part leaves the start ramp already inserted.
    ''' </summary>
    Friend Sub ExtrapolateTrialData(ByRef trial As TrialDatum)
        Try
            'set start and end ins points to zero before extrapolates are performed
            'ins points were set to zero when raw data was imported
            trial.extrapStartInsPts = 0
            trial.extrapEndInsPts = 0
            'Display ErrorCheck MessageBox
            Select Case trial.dataTypeIndex
                Case 0      'Accel Run
                    'check that run exists
                    If CalcAccelRun(trial) = 0 Then
                        trial.calcDataTypeIndex = 0
                    Else
                        MessageBox.Show("Acceleration run not detected in Trial """ & trial.fileName & """.  ", "Data Processing Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        trial.calcDataTypeIndex = 5
                        Exit Sub
                    End If
                    'extrapolate start
                    ExtrapolateStart(trial)
                ' The decel part is checked with CalcDecelRange, not CalcDecelRun.
                Case 3, 6       'Accel-Decel Run
                    'check that run exists
                    If CalcAccelRun(trial) = 0 Then
                        trial.calcDataTypeIndex = 0
                    Else
                        trial.calcDataTypeIndex = 5
                        MessageBox.Show("Acceleration run not detected in Trial """ & trial.fileName & """.  ", "Data Processing Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    'extrapolate start
                    ExtrapolateStart(trial)
                    'check that run exists
                    If CalcDecelRange(trial) Then
                        trial.calcDataTypeIndex = 6
                    Else
                        trial.calcDataTypeIndex = 5
                        MessageBox.Show("Deceleration run not detected in Trial """ & trial.fileName & """.  ", "Data Processing Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    'extrapolate end
                    ExtrapolateEnd(trial)
                Case 1      'Decel-Only Run
                    'Check that the run exists
                    If CalcDecelRun(trial) = 1 Then
                        trial.calcDataTypeIndex = 1
                    Else
                        trial.calcDataTypeIndex = 5
                        MessageBox.Show("Deceleration run not detected in Trial """ & trial.fileName & """.  ", "Data Processing Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    'extrapolate decel only run
                    ExtrapolateEnd(trial)
                Case Else
                    trial.calcDataTypeIndex = trial.dataTypeIndex
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    'Data interpolation functions
    Private Sub ProcessDifferencesInterpolation(ByRef trial As TrialDatum)
        ' Fills each excluded sample from the degree-4 polynomial through the two preceding
        ' processed samples and the next three included raw samples. With fewer than three
        ' following, it holds the previous value. The first two samples are copied. The last three
        ' are copied when included and otherwise hold the previous value.
        Try
            Dim totalPoints As Integer
            Dim zzz, zzz0, zzz1, zzzj As Integer
            Dim x(4) As Single
            Dim y(4) As Single

            trial.procData(0) = trial.trimData(0)
            trial.procData(1) = trial.trimData(1)
            totalPoints = trial.trimData.Length
            'Basic algorithm is: Difference(1 to totalpoints - 4)
            '                    Difference(totalpoints - 3 to totalpoints)
            For zzz = 2 To totalPoints - 4
                If trial.inclPoint(zzz) Then
                    trial.procData(zzz) = trial.trimData(zzz)
                Else
                    x(0) = trial.procTimeLine(zzz - 2)
                    x(1) = trial.procTimeLine(zzz - 1)
                    y(0) = trial.procData(zzz - 2)
                    y(1) = trial.procData(zzz - 1)
                    'find 3 x and y points after current zzz position.  
                    'look for points not excluded (incl = true, isdropout = false)
                    zzz0 = zzz + 1
                    Dim foundPoints As Integer = 0
                    ' Each search resumes after the last point found, so points are taken in index
                    ' order. Once one search fails, the remaining searches fail too.
                    For zzz1 = 2 To 4
                        For zzzj = zzz0 To totalPoints - 1
                            If trial.inclPoint(zzzj) Then
                                x(zzz1) = trial.procTimeLine(zzzj)
                                y(zzz1) = trial.trimData(zzzj)
                                zzz0 = zzzj + 1
                                foundPoints = foundPoints + 1
                                Exit For
                            End If
                        Next
                    Next zzz1
                    'Check to see if 3 more valid points found
                    If foundPoints = 3 Then
                        Dim XY01, XY12, XY23, XY34, XY02, XY13, XY24, XY03, XY14, XY04 As Single
                        '| x0 y0 (y0 - y0)/(x1 - x0) ... (y0 - y7)/(x7-x0)
                        '| x1 y1 (y1 - y0)/(x1 - x0)
                        '| x2 y2
                        '| x3 y3                      ......
                        '| ..
                        '| ..
                        '| x7 y7
                        XY01 = CalcDifferencesPoint(trial.procTimeLine(zzz), x(0), x(1), y(0), y(1))
                        XY12 = CalcDifferencesPoint(trial.procTimeLine(zzz), x(1), x(2), y(1), y(2))
                        XY23 = CalcDifferencesPoint(trial.procTimeLine(zzz), x(2), x(3), y(2), y(3))
                        XY34 = CalcDifferencesPoint(trial.procTimeLine(zzz), x(3), x(4), y(3), y(4))
                        XY02 = CalcDifferencesPoint(trial.procTimeLine(zzz), x(0), x(2), XY01, XY12)
                        XY13 = CalcDifferencesPoint(trial.procTimeLine(zzz), x(1), x(3), XY12, XY23)
                        XY24 = CalcDifferencesPoint(trial.procTimeLine(zzz), x(2), x(4), XY23, XY34)
                        XY03 = CalcDifferencesPoint(trial.procTimeLine(zzz), x(0), x(3), XY02, XY13)
                        XY14 = CalcDifferencesPoint(trial.procTimeLine(zzz), x(1), x(4), XY13, XY24)
                        XY04 = CalcDifferencesPoint(trial.procTimeLine(zzz), x(0), x(4), XY03, XY14)
                        trial.procData(zzz) = XY04
                    Else
                        trial.procData(zzz) = trial.procData(zzz - 1)
                    End If

                End If
            Next zzz

            For zzz = totalPoints - 3 To totalPoints - 1
                If trial.inclPoint(zzz) Then
                    trial.procData(zzz) = trial.trimData(zzz)
                Else
                    trial.procData(zzz) = trial.procData(zzz - 1)
                End If
            Next zzz

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Ten Neville steps evaluate the degree-4 polynomial through all five pairs at x. Returns 0
    ''' after a logged exception.
    ''' </summary>
    Friend Function DifferencesInterpolate(ByVal x As Single, ByVal xarray As Single(), ByVal yarray As Single()) As Single
        'Call Differences interpolation function with 5 data pairs.
        'x is the value to interpolate
        'xarray array must be in ascending order, with 2 points prior x and 2 points after x
        'yarray array is corresponding y values
        Try
            Dim y01, y12, y23, y34, y02, y13, y24, y03, y14, y04 As Single
            y01 = CalcDifferencesPoint(x, xarray(0), xarray(1), yarray(0), yarray(1))
            y12 = CalcDifferencesPoint(x, xarray(1), xarray(2), yarray(1), yarray(2))
            y23 = CalcDifferencesPoint(x, xarray(2), xarray(3), yarray(2), yarray(3))
            y34 = CalcDifferencesPoint(x, xarray(3), xarray(4), yarray(3), yarray(4))
            y02 = CalcDifferencesPoint(x, xarray(0), xarray(2), y01, y12)
            y13 = CalcDifferencesPoint(x, xarray(1), xarray(3), y12, y23)
            y24 = CalcDifferencesPoint(x, xarray(2), xarray(4), y23, y34)
            y03 = CalcDifferencesPoint(x, xarray(0), xarray(3), y02, y13)
            y14 = CalcDifferencesPoint(x, xarray(1), xarray(4), y13, y24)
            y04 = CalcDifferencesPoint(x, xarray(0), xarray(4), y03, y14)
            Return y04
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
    ''' <summary>
    ''' One Neville step: it merges two estimates, valid at x_i and x_j, into one that matches both.
    ''' Example: x = 1, x_i = 0, x_j = 2 with estimates 10 and 20 gives ((1 - 2) * 10 - (1 - 0) *
    ''' 20) / (0 - 2) = 15. The parameters are Object, so the arithmetic is bound at run time. x_i
    ''' must differ from x_j.
    ''' </summary>
    Private Function CalcDifferencesPoint(ByVal x As Object, ByVal x_i As Object, ByVal x_j As Object, ByVal P_i_jm1 As Object, ByVal P_ip1_j As Object) As Single
        Dim m_x_xj, m_x_xi, m_xi_xj As Single
        CalcDifferencesPoint = 0
        Try
            m_x_xj = (x - x_j)
            m_x_xi = (x - x_i)
            m_xi_xj = (x_i - x_j)
            CalcDifferencesPoint = ((m_x_xj * (P_i_jm1)) - (m_x_xi * (P_ip1_j))) / m_xi_xj
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
    ''' <summary>
    ''' Fills each excluded sample on the line from the previous processed sample to the next
    ''' included raw sample. Example: 10 at t = 0.1 and 14 at t = 0.3 give 12 at t = 0.2.
    ''' </summary>
    Private Sub ProcessLinearInterpolation(ByRef trial As TrialDatum)
        Try
            Dim datapoints As Integer
            Dim zzz, zzz3 As Integer
            Dim x0, x1, y0, y1, x, y As Single

            '1. Are X(i) and x(i+1) valid (included = true, isdropout = false)?
            '   Yes: y(i) = y(i), next i #label1
            '   No: Is X(i+1) -> x(n) greater than '0'?


            datapoints = trial.trimData.Length
            trial.procData(0) = trial.trimData(0)
            For zzz = 1 To datapoints - 2
                If trial.inclPoint(zzz) Then
                    trial.procData(zzz) = trial.trimData(zzz)
                Else
                    x = trial.procTimeLine(zzz)
                    x0 = trial.procTimeLine(zzz - 1)
                    y0 = trial.procData(zzz - 1)
                    'Find next good point
                    For zzz3 = zzz + 1 To datapoints - 1
                        If trial.inclPoint(zzz3) Then
                            x1 = trial.procTimeLine(zzz3)
                            y1 = trial.trimData(zzz3)
                            Exit For
                        End If

                    Next zzz3
                    ' A For loop left without Exit For ends with its counter one past the upper
                    ' bound. zzz3 = datapoints therefore means no included sample follows, and the
                    ' previous value is held.
                    If zzz3 <> datapoints Then
                        y = CalcLinearInterp(y0, y1, x0, x1, x)
                        trial.procData(zzz) = y
                    Else
                        trial.procData(zzz) = trial.procData(zzz - 1)
                    End If
                End If
            Next zzz
            If trial.inclPoint(datapoints - 1) Then
                trial.procData(datapoints - 1) = trial.trimData(datapoints - 1)
            Else
                trial.procData(datapoints - 1) = trial.procData(datapoints - 2)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Equal x0 and x1 divide by zero in Single arithmetic, which yields Infinity or NaN instead of
    ''' an exception, so nothing is logged.
    ''' </summary>
    Friend Function CalcLinearInterp(ByVal y0 As Single, ByVal y1 As Single, ByVal x0 As Single, ByVal x1 As Single, ByVal x As Single) As Single
        Try
            Return y0 + (((y1 - y0) / (x1 - x0)) * (x - x0))
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
    ''' <summary>
    ''' Fills each excluded sample from the parabola through the two preceding processed samples and
    ''' the next included raw sample. With no included sample after it, the previous value is held.
    ''' </summary>
    Private Sub ProcessQuadraticInterpolation(ByRef trial As TrialDatum)
        Dim datapoints As Integer
        Dim zzz, zzz3 As Integer
        Dim y0, y1, y2, x, x0, x1, x2 As Single
        Dim yi As Single

        Try
            trial.procData(0) = trial.trimData(0)
            trial.procData(1) = trial.trimData(1)
            datapoints = trial.trimData.Length

            For zzz = 2 To datapoints - 2

                'Check to see a point needs to be interpolated
                If trial.inclPoint(zzz) Then
                    'point is good, no interpolation needed.
                    trial.procData(zzz) = trial.trimData(zzz)
                Else
                    x = trial.procTimeLine(zzz)
                    x0 = trial.procTimeLine(zzz - 2) 'previous point
                    y0 = trial.procData(zzz - 2)
                    x1 = trial.procTimeLine(zzz - 1) 'current point
                    y1 = trial.procData(zzz - 1)
                    'find next good end point
                    For zzz3 = zzz + 1 To datapoints - 1
                        If trial.inclPoint(zzz3) Then
                            x2 = trial.procTimeLine(zzz3)
                            y2 = trial.trimData(zzz3)
                            Exit For
                        End If
                    Next zzz3
                    'good end point found
                    If zzz3 <> datapoints Then
                        yi = CalcQuadInterp(y0, y1, y2, x0, x1, x2, x)
                        trial.procData(zzz) = yi
                    Else
                        trial.procData(zzz) = trial.procData(zzz - 1)
                    End If
                End If

            Next zzz
            If trial.inclPoint(datapoints - 1) Then
                trial.procData(datapoints - 1) = trial.trimData(datapoints - 1)
            Else
                trial.procData(datapoints - 1) = trial.procData(datapoints - 2)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try


    End Sub
    ''' <summary>
    ''' Fits y = a x^2 + b x + c through three points with distinct x values. Points (0, 0), (1, 1),
    ''' (2, 4) give a = 1, b = 0, c = 0, so x = 1.5 gives 2.25. Returns 0 after a logged exception.
    ''' </summary>
    Friend Function CalcQuadInterp(ByVal y0 As Single, ByVal y1 As Single, ByVal y2 As Single, ByVal x0 As Single, ByVal x1 As Single, ByVal x2 As Single, ByVal x As Single) As Single
        Dim a, b, c As Single
        Dim yi As Single
        Try
            a = (((y1 - y0) * (x0 - x2)) + ((y2 - y0) * (x1 - x0))) / (((x0 - x2) * (x1 ^ 2 - x0 ^ 2)) + ((x1 - x0) * (x2 ^ 2 - x0 ^ 2)))
            b = ((y1 - y0) - (a * (x1 ^ 2 - x0 ^ 2))) / (x1 - x0)
            c = y0 - (a * (x0 ^ 2)) - (b * x0)
            yi = (a * (x ^ 2)) + (b * x) + c
            Return yi
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
    ''' <summary>
    ''' With points (0, 0), (1, 1), (2, 4) and bounds 0 to 1, the area is 1/3. Swapping the bounds
    ''' negates the result.
    ''' </summary>
    Friend Function CalcAreaUnderQuadraticCurve(ByVal xarray() As Single, ByVal yarray() As Single, ByVal x1 As Single, ByVal x2 As Single) As Single
        'Calc area under quadratic curve
        'Given quadtratic initial curve solve for A, B, C in quadratic equation Ax^2+Bx+C 
        'passing through the 3 x and y points
        'Find area below curve using integration
        'Integral of Ax^2+Bx+C is (Ax^3/3) + (Bx^2/2) + Cx
        'x1 and x2 should be within the X array's bounds
        '
        Dim a, b, c, i1, i2 As Single
        CalcAreaUnderQuadraticCurve = 0

        Try
            a = (((yarray(1) - yarray(0)) * (xarray(0) - xarray(2))) + ((yarray(2) - yarray(0)) * (xarray(1) - xarray(0)))) / (((xarray(0) - xarray(2)) * (xarray(1) ^ 2 - xarray(0) ^ 2)) + ((xarray(1) - xarray(0)) * (xarray(2) ^ 2 - xarray(0) ^ 2)))
            b = ((yarray(1) - yarray(0)) - (a * (xarray(1) ^ 2 - xarray(0) ^ 2))) / (xarray(1) - xarray(0))
            c = yarray(0) - (a * (xarray(0) ^ 2)) - (b * xarray(0))
            i1 = (a * (x1 ^ 3) / 3) + (b * (x1 ^ 2) / 2) + (c * x1)
            i2 = (a * (x2 ^ 3) / 3) + (b * (x2 ^ 2) / 2) + (c * x2)
            CalcAreaUnderQuadraticCurve = i2 - i1
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    'Extrapolating functions
    Friend Function CalcAccelRun(ByRef trial As TrialDatum) As Integer
        'returns 0 if true, 5 if false
        CalcAccelRun = 5
        ' Returns 0 only when speed rises between samples 1 and 15 and the lead-in to zero speed
        ' is at most a fifth of the trace. Int truncates, so 50.7 periods count as 50. Any
        ' exception leaves 5.
        Try
            Dim y0, y1, y4, x03, x04, x0extend As Single
            Dim m01 As Single
            Dim x0extendpts As Integer

            If trial.procData.Length < smallestTrialSize Then Exit Try
            y0 = trial.procData(0)
            y1 = trial.procData(1)
            x03 = trial.procTimeLine(1)
            y4 = trial.procData(15)
            x04 = trial.procTimeLine(15)
            m01 = (y4 - y1) / (x04 - x03)
            If m01 <= 0 Then Exit Try
            x0extend = -(y0 / m01)
            x0extendpts = Int(-x0extend / trial.timePeriod)
            If trial.procData.Length < (x0extendpts * 5) Then
                Exit Try
            Else
                CalcAccelRun = 0
                Exit Try
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns 1 when speed falls between the 17th- and 4th-from-last samples and the tail to zero
    ''' speed is at most a fifth of the trace; otherwise it returns 5. Unlike ExtrapolateEnd, it
    ''' does not skip trailing excluded samples, and the count is not rounded.
    ''' </summary>
    Friend Function CalcDecelRun(ByRef trial As TrialDatum) As Integer
        CalcDecelRun = 5
        Try
            Dim xend, y4, yend, x04, y17, x017 As Single
            Dim m0n4, xn16ext As Single
            Dim xnptsext As Single


            If trial.procData.Length < smallestTrialSize Then Exit Try
            yend = trial.procData(trial.procData.Length - 1)
            xend = trial.procTimeLine(trial.procTimeLine.Length - 1)
            y4 = trial.procData(trial.procData.Length - 4)
            x04 = trial.procTimeLine(trial.procTimeLine.Length - 4)
            y17 = trial.procData(trial.procData.Length - 17)
            x017 = trial.procTimeLine(trial.procTimeLine.Length - 17)
            m0n4 = (y4 - y17) / (x04 - x017)
            If m0n4 >= 0 Then Exit Try
            xn16ext = -(yend / m0n4)
            xnptsext = (xn16ext + xend - xend) / trial.timePeriod
            If trial.procData.Length < (xnptsext * 5) Then
                Exit Try
            Else
                CalcDecelRun = 1
                Exit Try
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
    ''' <summary>
    ''' True when the 4th-from-last speed is below the 18th-from-last. There is no length check:
    ''' fewer than 18 samples throws, which is logged, and False is returned.
    ''' </summary>
    Private Function CalcDecelRange(ByRef trial As TrialDatum) As Boolean
        CalcDecelRange = False
        Try
            Dim y0, y3 As Single

            y3 = trial.procData(trial.procData.Length - 4)
            y0 = trial.procData(trial.procData.Length - 18)
            If y3 < y0 Then Return True Else Return False
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
    ''' <summary>
    ''' Prepends a linear ramp from zero speed up to the first real sample. The count comes from the
    ''' slope between samples 1 and 15. Example: a first speed of 5 and a slope of 10 per second
    ''' give 0.5 s before the trace. That is 50 samples at timePeriod 0.01, allowed only with at
    ''' least 250 points. Index 15 is read, so at least 16 samples are needed.
    ''' </summary>
    Private Sub ExtrapolateStart(ByRef trial As TrialDatum)
        Dim zzz As Integer

        Try
            trial.extrapStartInsPts = 0
            If trial.procData.Length < smallestTrialSize Then Exit Try
            Dim y0, x0, y1l, m01, x01, x02, y2r As Single
            Dim accelstartn As Integer
            'y0 = firstzeropoint
            'y1 = 1st non-zero point after y0
            'y2 = 2nd non-zero point after y0

            y0 = trial.procData(0)
            y1l = trial.procData(1)
            x01 = trial.procTimeLine(1)
            y2r = trial.procData(15)
            x02 = trial.procTimeLine(15)
            m01 = (y2r - y1l) / (x02 - x01)

            If m01 <= 0 Then Exit Try
            x0 = -(y0 / m01)
            ' Assigning the Single quotient to an Integer rounds to the nearest whole number,
            ' whereas CalcAccelRun truncates with Int.
            accelstartn = -x0 / trial.timePeriod 'Number of intervals to extrapolate backwards
            If trial.procData.Length < (accelstartn * 5) Then Exit Try
            ' After the resize, only the appended tail indices get new sampleNum and procTimeLine
            ' values; the existing timeline is not shifted with the data. The shift below runs
            ' from the top index down because source and destination overlap. Copying upwards
            ' would overwrite samples before they are moved.
            main.ResizeProcTrialData(trial.procData.Length + accelstartn, trial) 'Resize to include additional points at beginning of curve
            ' TrimExcluded strips this many samples from the front when the trial is reprocessed
            ' with skipTrim set. The value must therefore match the number of samples inserted.
            trial.extrapStartInsPts = accelstartn 'set indicator of number of samples added to front of sample
            'Set new samplenum and timeline values so conform to dataset
            For zzz = trial.procData.Length - accelstartn To trial.procData.Length - 1 Step 1
                trial.sampleNum(zzz) = zzz
                trial.procTimeLine(zzz) = zzz * trial.timePeriod
            Next
            'Copy everything back by accelstartn points.
            For zzz = trial.procData.Length - 1 To accelstartn Step -1
                'insert points in new data trial
                'swap values down accelstartn indexes (+3)
                trial.procData(zzz) = trial.procData(zzz - accelstartn)
                trial.trimData(zzz) = trial.trimData(zzz - accelstartn)
                trial.inclPoint(zzz) = trial.inclPoint(zzz - accelstartn)
                trial.procAccel(zzz) = trial.procAccel(zzz - accelstartn)
                trial.procDist(zzz) = trial.procDist(zzz - accelstartn)
            Next
            'recalculate X values based on array indexes
            m01 = trial.procData(accelstartn) / trial.procTimeLine(accelstartn)
            For zzz = 0 To accelstartn - 1
                trial.procData(zzz) = trial.procTimeLine(zzz) * m01
                trial.trimData(zzz) = 0
                trial.inclPoint(zzz) = False
                trial.procAccel(zzz) = 0
                trial.procDist(zzz) = 0
            Next
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Appends a linear ramp from the last included speed down to zero. The sample count comes from
    ''' the slope between the 17th- and 4th-from-last included samples. Example: yend = 6 and a
    ''' slope of -20 per second give 0.3 s, which is 30 samples at timePeriod 0.01. That is allowed
    ''' only when the trace has at least 150 points. The trace needs at least 17 samples plus any
    ''' trailing excluded ones.
    ''' </summary>
    Private Sub ExtrapolateEnd(ByRef trial As TrialDatum)
        Dim zzz As Integer

        Try
            trial.extrapEndInsPts = 0
            Dim totalPoints As Integer = trial.procData.Length
            If totalPoints < smallestTrialSize Then Exit Try
            Dim xend, y4, yend, x04, xend0, y17, x017, yn17, xn4 As Single
            Dim endOffset As Integer
            Dim m0n4, xn16ext As Single
            Dim xnptsext As Integer


            'endoffset accommodates dropouts near end of dataset and prevents overflow issues
            endOffset = 0
            ' endOffset counts trailing excluded samples, so the end value and slope come from
            ' included data.
            For zzz = trial.inclPoint.Length - 1 To 0 Step -1
                If trial.inclPoint(zzz) Then
                    Exit For
                Else
                    endOffset = endOffset + 1
                End If
            Next
            yend = trial.procData(totalPoints - 1 - endOffset)  'y end
            xend = trial.procTimeLine(totalPoints - 1 - endOffset)  'X end
            y4 = trial.procData(totalPoints - 4 - endOffset)   'y 4th to last
            x04 = trial.procTimeLine(totalPoints - 4 - endOffset) 'X 4th to last
            y17 = trial.procData(totalPoints - 17 - endOffset)
            x017 = trial.procTimeLine(totalPoints - 17 - endOffset)
            m0n4 = (y4 - y17) / (x04 - x017)
            If m0n4 >= 0 Then Exit Try
            xn16ext = -(yend / m0n4)
            ' (xn16ext + xend - xend) reduces to xn16ext. Assigning the Single quotient to an
            ' Integer rounds to the nearest whole number.
            xnptsext = ((xn16ext + xend - xend) / trial.timePeriod)
            If totalPoints < (xnptsext * 5) Then Exit Try
            ' The cap keeps the new length at no more than twice totalPoints.
            If xnptsext > totalPoints Then xnptsext = totalPoints
            ' With nothing to add, the last array sample (not the last included one) is set to
            ' zero speed and marked included.
            If xnptsext = 0 Then
                trial.procData(trial.procData.Length - 1) = 0
                trial.trimData(trial.procData.Length - 1) = 0
                trial.inclPoint(trial.procData.Length - 1) = True
                trial.procAccel(trial.procData.Length - 1) = 0
                trial.procDist(trial.procData.Length - 1) = 0
            Else
                ' The tail starts at index totalPoints - endOffset, straight after the last
                ' included sample, so it overwrites the trailing excluded samples. xend0 and xn4
                ' below read that last included sample's speed and time.
                main.ResizeProcTrialData(totalPoints + (xnptsext - endOffset), trial) 'Resize to include additional points at end of curve
                ' The slope is chosen so the ramp falls from yend to zero over exactly xnptsext
                ' periods. For yend = 6 and 30 samples at 0.01 s it is -20 per second.
                m0n4 = -yend / (xnptsext * trial.timePeriod)
                xend0 = trial.procData(trial.procData.Length - 1 - xnptsext)
                xn4 = trial.procTimeLine(trial.procData.Length - 1 - xnptsext)
                ' The appended samples carry trimData 0 and inclPoint False.
                trial.extrapEndInsPts = xnptsext 'set indicator of number of samples added to end of sample
                'Set new samplenum and timeline values so conform to dataset
                For zzz = trial.procData.Length - xnptsext To trial.procData.Length - 1 Step 1
                    trial.sampleNum(zzz) = zzz
                    ' New times are index * timePeriod. The ramp reaches zero at the planned
                    ' sample only when the existing timeline also equals index * timePeriod.
                    ' Negative speeds are clamped to zero.
                    trial.procTimeLine(zzz) = zzz * trial.timePeriod
                    xn16ext = trial.procTimeLine(zzz)
                    yn17 = (m0n4 * (xn16ext - xn4)) + xend0
                    If yn17 < 0 Then yn17 = 0
                    trial.procData(zzz) = yn17
                    trial.trimData(zzz) = 0
                    trial.inclPoint(zzz) = False
                    trial.procAccel(zzz) = 0
                    trial.procDist(zzz) = 0
                Next

            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try


    End Sub

    'Filter functions
    Friend Sub FilterTrialData(ByRef trial As TrialDatum)
        'acts as a branching routine - calls appropriate filter routine
        Try
            'Process data by Data Filter type code
            '   0 = None
            '   1 = Digital Low Pass Filter Fc = 8Hz/seven pole
            '   2 = Digital Low Pass Filter Fc = 3.5Hz/seven pole
            '   3 = Digital Low Pass Filter Fc = 3.5Hz/one pole
            '   4 = Moving Average Filter 3 pt
            '   5 = Moving Average Filter 5 pt
            '   6 = Moving Average Filter 7 pt
            '   7 = Moving Average Filter 9 pt

            Select Case trial.filterTypeIndex
                ' Codes outside 0 to 7 leave procData unfiltered.
                Case 1, 2, 3 'Digital low pass filter
                    DigitalFilterTrialData(trial, trial.filterTypeIndex)
                Case 4, 5, 6, 7 'Moving average filter
                    MovingAvgFilterTrialData(trial, trial.filterTypeIndex)
                Case 0 'Not filtered 
                    'placeholder
            End Select
            '########
        Catch ex As Exception
            log.LogException(ex)
        End Try


    End Sub
    Private Sub DigitalFilterTrialData(ByRef trial As TrialDatum, ByVal digfiltertype As Integer)
        'Digital Filter distpatch routine
        Try
            ProcessDigitalBiQuadLPFilter(trial, digfiltertype)

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Smooths in place, so the left half of each window already holds smoothed values. The first
    ''' and last 1, 2, 3 or 4 samples stay unfiltered. A trace shorter than the window is unchanged.
    ''' </summary>
    Private Sub MovingAvgFilterTrialData(ByRef trial As TrialDatum, ByVal mafiltertype As Integer)
        'Moving Average Filter
        Dim zzz As Integer
        Try
            Select Case mafiltertype
                Case 4
                    '######## Process into array values ########
                    'Moving average 3 point filter
                    'filter moving average value = ((value - 1 + value + value + 1) / 3)
                    For zzz = 1 To trial.procData.Length - 2
                        trial.procData(zzz) = (trial.procData(zzz - 1) + trial.procData(zzz) + trial.procData(zzz + 1)) / 3
                    Next
                Case 5
                    'Moving averate 5 point filter
                    For zzz = 2 To trial.procData.Length - 3
                        trial.procData(zzz) = (trial.procData(zzz - 2) + trial.procData(zzz - 1) + trial.procData(zzz) + trial.procData(zzz + 1) + trial.procData(zzz + 2)) / 5
                    Next
                Case 6
                    'Moving average 7 point filter
                    For zzz = 3 To trial.procData.Length - 4
                        trial.procData(zzz) = (trial.procData(zzz - 3) + trial.procData(zzz - 2) + trial.procData(zzz - 1) + trial.procData(zzz) + trial.procData(zzz + 1) + trial.procData(zzz + 2) + trial.procData(zzz + 3)) / 7
                    Next
                Case 7
                    'Moving average 9 point filter
                    For zzz = 4 To trial.procData.Length - 5
                        trial.procData(zzz) = (trial.procData(zzz - 4) + trial.procData(zzz - 3) + trial.procData(zzz - 2) + trial.procData(zzz - 1) + trial.procData(zzz) + trial.procData(zzz + 1) + trial.procData(zzz + 2) + trial.procData(zzz + 3) + trial.procData(zzz + 4)) / 9
                    Next
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub ProcessRawData(ByRef trial As TrialDatum)

    End Sub


    '####################
    '######## Save, Load and Export functions ########
    Private Function LoadPostProcTrialData(ByRef trial As TrialDatum, ByVal filename As String) As Boolean
        ' Returns False for a missing file, a failed load, or after a logged exception.
        Try
            If Not My.Computer.FileSystem.FileExists(filename) Then
                log.LogEvent("Error in Math.LoadPostProcTrialData. File doesn't exist.", LogType.Info)
                Return False
            End If
            If Not main.LoadPostProcData(trial, filename) Then
                log.LogEvent("Error in Math.LoadPostProcTrialData. LoadPostProcData failed.", LogType.Info)
                Return False
            End If
            Return True
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
    ''' <summary>
    ''' Overwrites any existing file. An empty result from SavePostProcData writes nothing. A
    ''' missing directory is shown to the user but not logged. Finally closes the writer on every
    ''' path.
    ''' </summary>
    Private Sub SaveProcTrialData(ByRef trial As TrialDatum, ByVal filename As String)
        '######## Process and Save DataSet ########
        Dim outstring As String = ""
        Dim streamwr As System.IO.StreamWriter = Nothing

        Try
            outstring = main.SavePostProcData(trial)
            If outstring = "" Then
                log.LogEvent("Generate PostProc Data File returned empty", LogType.Info)
                Exit Sub
            End If

            streamwr = New IO.StreamWriter(filename, False)
            streamwr.WriteLine(outstring)
        Catch e As IO.DirectoryNotFoundException
            MsgBox("Couldn't save post proc data file " & IO.Path.GetFileNameWithoutExtension(filename) & " " & e.Message)
        Catch ex As Exception
            MsgBox("Couldn't save post proc data file " & IO.Path.GetFileNameWithoutExtension(filename) & " " & ex.Message)
            log.LogException(ex)
        Finally
            If streamwr IsNot Nothing Then streamwr.Close()
        End Try

    End Sub

    '######## Calculation Functions ########
    Friend Sub CalculateAccelDist(ByRef trial As TrialDatum)
        'Calculate individual accel values
        Dim curraccel As Single
        Dim prevaccel As Single
        Dim zzz As Integer
        Dim distsum As Double = 0
        Dim accelatstart As Single
        Dim distunitconversionfactor As Double
        Dim speedunitconversionfactor As Double

        ' Distance is a running sum of areas under a parabola through three consecutive speed
        ' samples, taken one interval at a time. At least three samples are needed. Unit codes
        ' outside 1 to 4 leave both factors at 0, so all distance and acceleration values
        ' become 0.
        Try
            Select Case trial.displayUnitsIndex
                Case 1 'MPH
                    distunitconversionfactor = 1.4666666666666666
                    speedunitconversionfactor = MPHtoMPS / GtoMPSPS
                Case 2 'KPH
                    distunitconversionfactor = 0.2777777777777778
                    speedunitconversionfactor = KPHtoMPS / GtoMPSPS
                Case 3 'MPS
                    distunitconversionfactor = 1
                    speedunitconversionfactor = 1
                Case 4 'FPS
                    distunitconversionfactor = 0.0002777777777777778
                    speedunitconversionfactor = 1
            End Select
            'Acceleration/Decceleration value per interval is the difference between the current and the previous points

            'Distance Travelled has 4 different components
            'Distance between start of trace and trace start.  This is 0 as start of trace is also start of run
            'Distance between Accel Run start and first point of curve.  
            'Distance from loop zzz=1 to number of data points
            'Distance from second loop to end of run.  This is 0 as
            'side curve distance and end trace distance are 0.

            'Distance between start of trace and trace start.  This is 0 as start of trace is also start of run
            trial.procDist(0) = distsum

            'beginning of curve extension distance (between run start and first point of curve)
            Dim xinterval(2) As Single
            Dim yinterval(2) As Single

            'treat the curve between the start of the run and first point as quadratic.  
            'calculate area under after defining the initial points
            xinterval(0) = trial.procTimeLine(0)
            xinterval(1) = trial.procTimeLine(1)
            xinterval(2) = trial.procTimeLine(2)
            yinterval(0) = trial.procData(0)
            yinterval(1) = trial.procData(1)
            yinterval(2) = trial.procData(2)
            distsum = distsum + CalcAreaUnderQuadraticCurve(xinterval, yinterval, trial.procTimeLine(0), trial.procTimeLine(1)) * distunitconversionfactor
            trial.procDist(1) = distsum
            distsum = distsum + CalcAreaUnderQuadraticCurve(xinterval, yinterval, trial.procTimeLine(1), trial.procTimeLine(2)) * distunitconversionfactor
            trial.procDist(2) = distsum

            'calc distance travelled using current and next point.
            'treat curve between current and next point as quadratic.  
            'calculate area under curve after defining the three points.
            For zzz = 2 To trial.procData.Length - 2
                xinterval(0) = trial.procTimeLine(zzz - 1)
                xinterval(1) = trial.procTimeLine(zzz)
                xinterval(2) = trial.procTimeLine(zzz + 1)
                yinterval(0) = trial.procData(zzz - 1)
                yinterval(1) = trial.procData(zzz)
                yinterval(2) = trial.procData(zzz + 1)
                Dim tmpsng1 As Single = CalcAreaUnderQuadraticCurve(xinterval, yinterval, trial.procTimeLine(zzz), trial.procTimeLine(zzz + 1))
                tmpsng1 = tmpsng1 * distunitconversionfactor
                distsum = distsum + tmpsng1
                trial.procDist(zzz + 1) = distsum
            Next zzz

            'calculate acceleration data.
            'acceleration at start of curve assume is 2 points.  At endof curve assume are same
            'First point - get second point and average the two
            prevaccel = ((trial.procData(2) - trial.procData(1)) / trial.timePeriod) * speedunitconversionfactor
            ' Each acceleration is the mean of the backward and forward differences, (v[n+1] -
            ' v[n-1]) / (2 * timePeriod). Speeds 10, 12, 15 at 0.1 s give (20 + 30) / 2 = 25
            ' before the unit factor. Sample 0 takes the value of sample 1, and the last sample
            ' repeats the one before it.
            curraccel = ((trial.procData(1) - trial.procData(0)) / trial.timePeriod) * speedunitconversionfactor
            accelatstart = (prevaccel + curraccel) / 2
            trial.procAccel(0) = accelatstart

            'calculate acceleration for all points on curve (2nd through next-to-last)
            For zzz = 1 To trial.procData.Length - 2
                prevaccel = ((trial.procData(zzz + 1) - trial.procData(zzz)) / trial.timePeriod) * speedunitconversionfactor
                curraccel = ((trial.procData(zzz) - trial.procData(zzz - 1)) / trial.timePeriod) * speedunitconversionfactor
                accelatstart = (prevaccel + curraccel) / 2
                trial.procAccel(zzz) = accelatstart
            Next

            'set last point to same
            trial.procAccel(trial.procData.Length - 1) = accelatstart

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    '########
    Friend Sub TranslateDataUnits(ByRef trial As TrialDatum, ByVal xlatetype As Integer, ByVal fromunitsindex As Integer, ByVal tounitsindex As Integer)
        ' Converts in place and records tounitsindex. Trials not in use, or a matching unit pair,
        ' are left untouched and dataChanged is not set. Type 5 walks procData.Length, so all four
        ' arrays need at least that many entries.
        Try
            If trial.inUse Then
                If fromunitsindex = tounitsindex Then Exit Sub
                Select Case xlatetype
                    Case 0 'Raw Data array
                        For zzz As Integer = 0 To trial.rawData.Length - 1
                            trial.rawData(zzz) = XlateSpeedUnits(fromunitsindex, tounitsindex, trial.rawData(zzz))
                        Next
                    Case 1 'trim data Array
                        For zzz As Integer = 0 To trial.trimData.Length - 1
                            trial.trimData(zzz) = XlateSpeedUnits(fromunitsindex, tounitsindex, trial.trimData(zzz))
                        Next
                    Case 2 'proc data Array
                        For zzz As Integer = 0 To trial.procData.Length - 1
                            trial.procData(zzz) = XlateSpeedUnits(fromunitsindex, tounitsindex, trial.procData(zzz))
                        Next
                    Case 3 'proc accel
                        For zzz As Integer = 0 To trial.procAccel.Length - 1
                            trial.procAccel(zzz) = XlateSpeedUnits(fromunitsindex, tounitsindex, trial.procAccel(zzz))
                        Next
                    Case 4 'proc dist
                        For zzz As Integer = 0 To trial.procDist.Length - 1
                            trial.procDist(zzz) = XlateSpeedUnits(fromunitsindex, tounitsindex, trial.procDist(zzz))
                        Next
                    Case 5 'All Arrays
                        For zzz As Integer = 0 To trial.procData.Length - 1
                            trial.trimData(zzz) = XlateSpeedUnits(fromunitsindex, tounitsindex, trial.trimData(zzz))
                            trial.procData(zzz) = XlateSpeedUnits(fromunitsindex, tounitsindex, trial.procData(zzz))
                            trial.procAccel(zzz) = XlateAccelUnits(fromunitsindex, tounitsindex, trial.procAccel(zzz))
                            trial.procDist(zzz) = XlateDistUnits(fromunitsindex, tounitsindex, trial.procDist(zzz))
                        Next
                End Select
                trial.dataChanged = True
                trial.displayUnitsIndex = tounitsindex
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Zero-phase low-pass. Each pass runs the biquad forward and then backward over that result,
    ''' which cancels the phase shift. filterorder sets how many forward-backward passes are
    ''' chained. At least two samples are needed because the start-up history is seeded from the
    ''' first two values.
    ''' </summary>
    Private Sub ProcessDigitalBiQuadLPFilter(ByRef trial As TrialDatum, ByVal digfiltertype As Integer)
        'Filter based on filtfilt technique used ATS Manipulator
        Try
            Dim forwardfiltervalue(trial.procData.Length - 1) As Single
            Dim filtervalue(trial.procData.Length - 1) As Single
            Dim tmpavaluedouble As Double
            Dim tmpavalue1double As Double
            Dim tmpavalue2double As Double
            Dim tmpavalue3double As Double
            Dim tmpavalue4double As Double
            Dim tmpavalue5double As Double
            Dim zzz, tmpavalue1int As Integer
            Dim filterQ As Single
            Dim dofiltfilt As Boolean

            'Copy original data to forward filter value
            '########
            'copy data from Data Array to filter Data array
            For zzz = 0 To trial.procData.Length - 1
                forwardfiltervalue(zzz) = trial.procData(zzz)
            Next
            '########

            filterQ = 0.51
            Dim samplehz As Single = trial.samplerate

            dofiltfilt = True
            Dim filterG As Single = 0
            Dim filterF As Single
            Dim filterorder As Integer
            Select Case digfiltertype
                Case 1 '8 hz 7 pole filter
                    filterF = 8
                    filterorder = 1
                Case 2 '3.5 hz 7 pole filter
                    filterF = 3.5
                    filterorder = 1
                Case 3 '3.5 hz single pole filter
                    filterF = 3.5
                    filterorder = 3
                Case Else
                    filterF = 3.5
                    filterorder = 1
            End Select
            Dim useG As Single
            Dim useQ As Single

            ' A forward-backward pass squares the response. Q is therefore taken as its square
            ' root, so the combined gain at the cutoff equals filterQ. The dB gain is halved so
            ' the two passes together give filterG.
            If dofiltfilt = True Then
                useG = filterG / 2
                useQ = Math.Sqrt(filterQ)
            Else
                useG = filterG
                useQ = filterQ
            End If

            Dim filterparms As New filterParms
            ' samplerate must exceed twice the chosen cutoff, or the coefficients are not valid.
            filterparms.Tp = 1 / samplehz
            filterparms.G = useG
            filterparms.Q = useQ
            filterparms.f = filterF
            Dim coef() As Double = GenCoef_LP12(filterparms)

            Dim z As Integer = 0
            For zzzz As Integer = 0 To filterorder - 1
                '######## start new
                tmpavaluedouble = forwardfiltervalue(z)
                tmpavalue1double = tmpavaluedouble * 2 - forwardfiltervalue(z + 1)
                tmpavalue2double = tmpavalue1double * 2 - tmpavaluedouble
                tmpavalue3double = tmpavalue2double * 2 - tmpavalue1double
                tmpavalue4double = tmpavalue3double * 2 - tmpavalue2double
                For tmpavalue1int = z To forwardfiltervalue.Length - 1
                    tmpavaluedouble = forwardfiltervalue(tmpavalue1int)
                    tmpavalue5double = tmpavaluedouble * coef(4) + tmpavalue1double * coef(3) + tmpavalue2double * coef(2) + _
                                        tmpavalue3double * coef(1) + tmpavalue4double * coef(0)
                    ' 1 and 2 hold x[n-1] and x[n-2]; 3 and 4 hold y[n-1] and y[n-2]. Doubling
                    ' undoes the halving built into the coefficients.
                    tmpavalue5double = 2 * tmpavalue5double
                    tmpavalue2double = tmpavalue1double
                    tmpavalue1double = tmpavaluedouble
                    tmpavalue4double = tmpavalue3double
                    tmpavalue3double = tmpavalue5double
                    filtervalue(tmpavalue1int) = tmpavalue5double
                Next
                If dofiltfilt = True Then
                    ' The backward pass seeds its history the same way from the last two forward
                    ' outputs. It writes its result over the forward output in place.
                    tmpavaluedouble = filtervalue(filtervalue.Length - 1)
                    tmpavalue1double = tmpavaluedouble * 2 - filtervalue(filtervalue.Length - 2)
                    tmpavalue2double = tmpavalue1double * 2 - tmpavaluedouble
                    tmpavalue3double = tmpavalue2double * 2 - tmpavalue1double
                    tmpavalue4double = tmpavalue3double * 2 - tmpavalue2double
                    For tmpavalue1int = filtervalue.Length - 1 To z Step -1
                        tmpavaluedouble = filtervalue(tmpavalue1int)
                        tmpavalue5double = tmpavaluedouble * coef(4) + tmpavalue1double * coef(3) + tmpavalue2double * coef(2) + _
                                            tmpavalue3double * coef(1) + tmpavalue4double * coef(0)
                        tmpavalue5double = 2 * tmpavalue5double
                        tmpavalue2double = tmpavalue1double
                        tmpavalue1double = tmpavaluedouble
                        tmpavalue4double = tmpavalue3double
                        tmpavalue3double = tmpavalue5double
                        filtervalue(tmpavalue1int) = tmpavalue5double
                    Next
                End If
                '######## end new
                If zzzz <> filterorder - 1 Then
                    'copy filtervalue to forwardfiltervalue
                    '########
                    For zzz = 0 To filtervalue.Length - 1
                        forwardfiltervalue(zzz) = filtervalue(zzz)
                    Next
                    '########
                End If
            Next
            'copy filtervalue to proc data array
            '########
            For zzz = 0 To trial.procData.Length - 1
                trial.procData(zzz) = filtervalue(zzz)
            Next
            '########
        Catch ex As Exception
            log.LogException(ex)
        End Try


    End Sub
    ''' <summary>
    ''' Builds a second-order low-pass biquad. Omega is tan(pi * f * Tp), the pre-warped cutoff; for
    ''' f = 8 at a 100 Hz sample rate, Omega = tan(0.2513), about 0.257. f must stay below half the
    ''' sample rate, where the tangent runs to infinity. The numerator terms sum to aA * 4 * Omega^2
    ''' and the denominator terms to 4 * Omega^2, so the gain at zero frequency is exactly aA =
    ''' 10^(G / 20), which is 1 for G = 0.
    ''' </summary>
    Private Function GenCoef_LP12(ByVal fParms As filterParms) As Double()
        ' Translated from http://www.musicdsp.org/files/Audio-EQ-Cookbook.txt

        Dim coef(4) As Double

        Try
            Dim b0, b1, b2, a0, a1, a2, alpha As Double

            ' alpha
            alpha = ((1.0 / (PI * fParms.Tp)) * Math.Tan(PI * fParms.f * fParms.Tp))

            ' intermediate constants
            Dim Omega, _
                aA As Double

            Omega = PI * alpha * fParms.Tp
            aA = Pow(10, (fParms.G / 20))

            ' denominator
            a0 = (1.0 + (Omega / fParms.Q) + (Omega ^ 2.0))
            a1 = 2.0 * ((Omega ^ 2.0) - 1.0)
            a2 = (1.0 - (Omega / fParms.Q) + (Omega ^ 2.0))

            ' numerator
            b0 = (aA * (Omega ^ 2.0))
            b1 = 2 * (aA * (Omega ^ 2.0))
            b2 = (aA * (Omega ^ 2.0))

            ' output stage
            coef(0) = (0.5 * (-a2)) / a0
            coef(1) = (0.5 * (-a1)) / a0
            coef(2) = (0.5 * (b2)) / a0
            coef(3) = (0.5 * (b1)) / a0
            coef(4) = (0.5 * (b0)) / a0

        Catch ex As Exception
            log.LogException(ex)
        End Try

        ' If an exception is logged, the array comes back with the coefficients set so far and
        ' zeros for the rest.
        Return coef
    End Function

End Class
