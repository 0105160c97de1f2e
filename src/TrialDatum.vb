' Holds one trial's settings and its raw and processed sample arrays, and converts it for saving
' or copies it into another trial. The constructor builds a placeholder trial from the owning
' form's configuration. MakeSerializable copies the fields into a SerializableTrialDatum, which
' has public fields and records each array's length beside the array. CopyTrialData rebuilds every
' array of the target at the source's size. Both methods log any exception through the owning form
' and do not rethrow it.
Imports System.IO
''' <summary>
''' A trial keeps a reference to the form that created it, and both methods use that form's log, so
''' a trial must be built through the constructor before either method is called.
''' </summary>
Friend Class TrialDatum
    ''' <summary>
    ''' Set only in the constructor. MakeSerializable and CopyTrialData log through this instance's
    ''' form, not through the form of the trial passed in.
    ''' </summary>
    Private mainForm As Main
    Friend inUse As Boolean = False
    Friend indexNum As Integer
    Friend fileName As String = ""
    Friend fullFileName As String = ""
    Friend trialDate As Date
    Friend swVersion As String
    Friend displayUnitsIndex As Integer
    Friend trialComment As String
    Friend dataChanged As Boolean
    Friend trialEdited As Boolean
    Friend radarUnitsIndex As Integer
    Friend samplerate As Single
    Friend timePeriod As Single
    ''' <summary>
    ''' Not set by the constructor, so it stays 0 on the default trial even though the raw arrays
    ''' hold two elements.
    ''' </summary>
    Friend rawLength As Integer
    Friend rawDataTypeIndex As Integer
    Friend procLength As Integer
    Friend dataTypeIndex As Integer
    Friend filterTypeIndex As Integer
    Friend calcDataTypeIndex As Integer
    Friend extrapStartInsPts As Integer
    Friend extrapEndInsPts As Integer
    Friend rawSampleNum() As Integer
    Friend rawData() As Single
    Friend rawTimeLine() As Single
    Friend sampleNum() As Integer
    Friend procTimeLine() As Single
    Friend trimData() As Single
    Friend procData() As Single
    Friend procAccel() As Single
    Friend procDist() As Single
    ''' <summary>
    ''' Holds one flag per processed point. The constructor sizes it the same as procData.
    ''' </summary>
    Friend inclPoint() As Boolean
    Friend isAverageTrial As Boolean
    ''' <summary>
    ''' Starts as a one-element array holding an empty string, so CopyTrialData can read its Length
    ''' even on a trial that was never averaged.
    ''' </summary>
    Friend avgTrialFileNameList() As String = {""}

    Sub New(ByRef owner As Main)
        mainForm = owner
        ' The sample rate comes from whichever gun the configuration marks as used. Raw and
        ' processed data types both start from the configuration's single DataTypeIndex.
        If owner.Config.ATSIIGunUsed Then
            samplerate = owner.Config.ATSIIGunRate
            ' A zero rate leaves timePeriod at 0 rather than dividing by zero. A rate of 100, for
            ' example, gives a timePeriod of 0.01.
            If samplerate <> 0 Then
                timePeriod = 1 / samplerate
            End If
        Else
            samplerate = owner.Config.ATSGunRate
            If samplerate <> 0 Then
                timePeriod = 1 / samplerate
            End If
        End If

        swVersion = SWVersionName
        displayUnitsIndex = owner.Config.DisplayUnitsIndex
        radarUnitsIndex = owner.Config.RadarUnitsIndex
        rawDataTypeIndex = owner.Config.DataTypeIndex
        dataTypeIndex = owner.Config.DataTypeIndex
        filterTypeIndex = owner.Config.FilterTypeIndex
        ' The calculated data type always starts as speed, whatever the configured data type is.
        calcDataTypeIndex = DataType.Speed
        extrapStartInsPts = 0
        extrapEndInsPts = 0
        ' Matches the single element that procData gets below.
        procLength = 1

        'default trial file has a single data point for 
        'speed, distance, accel and time.  This makes 
        'displaying the filter settings screen easier since 
        'the first trial in the list of opened trials is always 
        'the "default" trial

        ReDim rawSampleNum(1), rawData(1), rawTimeLine(1)
        ' ReDim takes the upper bound, so the arrays dimensioned with 1 hold two elements each.
        ' procData, inclPoint and procTimeLine are dimensioned with 0 and hold one element each.
        ReDim sampleNum(1)
        ReDim procData(0), inclPoint(0)
        ReDim procTimeLine(0)
        ReDim trimData(1)
        ReDim procAccel(1)
        ReDim procDist(1)

        ' Only index 0 is marked with graphNullData. Index 1 of the two-element arrays keeps the
        ' default value 0.
        rawSampleNum(0) = graphNullData
        rawData(0) = graphNullData
        rawTimeLine(0) = graphNullData
        sampleNum(0) = graphNullData
        procData(0) = graphNullData
        inclPoint(0) = False
        procTimeLine(0) = graphNullData
        trimData(0) = graphNullData
        procAccel(0) = graphNullData
        procDist(0) = graphNullData

    End Sub

    ''' <summary>
    ''' Builds the saveable form field by field. The trial passed in does not have to be this
    ''' instance. Averaging state (isAverageTrial and the file name list) is not carried over here.
    ''' </summary>
    Friend Function MakeSerializable(ByRef trial As TrialDatum) As SerializableTrialDatum
        'this converts a trial datum into a format
        'that is serializable (allows saved file to read/write)
        Dim outvalue As New SerializableTrialDatum

        Try
            outvalue.inUse = trial.inUse
            outvalue.indexNum = trial.indexNum
            outvalue.fileName = trial.fileName
            outvalue.fullFileName = trial.fullFileName
            outvalue.trialDate = trial.trialDate
            outvalue.swVersion = trial.swVersion
            outvalue.displayUnitsIndex = trial.displayUnitsIndex
            outvalue.trialComment = trial.trialComment
            outvalue.dataChanged = trial.dataChanged
            outvalue.trialEdited = trial.trialEdited
            outvalue.radarUnitsIndex = trial.radarUnitsIndex
            outvalue.samplerate = trial.samplerate
            outvalue.timePeriod = trial.timePeriod
            outvalue.rawLength = trial.rawLength
            outvalue.rawDataTypeIndex = trial.rawDataTypeIndex
            outvalue.procLength = trial.procLength
            outvalue.dataTypeIndex = trial.dataTypeIndex
            outvalue.filterTypeIndex = trial.filterTypeIndex
            outvalue.calcDataTypeIndex = trial.calcDataTypeIndex
            outvalue.extrapStartInsPts = trial.extrapStartInsPts
            outvalue.extrapEndInsPts = trial.extrapEndInsPts
            ' Each array's length is stored as its own field, next to the array, so the saved
            ' object records the sizes explicitly. If any array is Nothing, reading its Length
            ' throws and execution jumps to the Catch.
            outvalue.rawSampleNumLength = trial.rawSampleNum.Length
            outvalue.rawDataLength = trial.rawData.Length
            outvalue.rawTimeLineLength = trial.rawTimeLine.Length
            outvalue.sampleNumLength = trial.sampleNum.Length
            outvalue.procTimeLineLength = trial.procTimeLine.Length
            outvalue.trimDataLength = trial.trimData.Length
            outvalue.procDataLength = trial.procData.Length
            outvalue.procAccelLength = trial.procAccel.Length
            outvalue.procDistLength = trial.procDist.Length
            outvalue.inclPointLength = trial.inclPoint.Length
            ' Arrays are reference types, so these assignments share the trial's arrays rather
            ' than copying them. Any later change to an element of the trial shows up in the
            ' serializable object too.
            outvalue.rawSampleNum = trial.rawSampleNum
            outvalue.rawData = trial.rawData
            outvalue.rawTimeLine = trial.rawTimeLine
            outvalue.sampleNum = trial.sampleNum
            outvalue.procTimeLine = trial.procTimeLine
            outvalue.trimData = trial.trimData
            outvalue.procData = trial.procData
            outvalue.procAccel = trial.procAccel
            outvalue.procDist = trial.procDist
            outvalue.inclPoint = trial.inclPoint

        Catch ex As Exception
            ' The exception is logged but not rethrown. The caller still receives outvalue, which
            ' holds every field assigned before the failure and defaults for the rest.
            mainForm.log.LogException(ex)

        End Try

        Return outvalue
    End Function

    ''' <summary>
    ''' Performs a deep copy. Scalars are assigned directly, and each array in toTrial is
    ''' reallocated and filled element by element, so the two trials share no arrays afterwards.
    ''' Returns True only when every step completes.
    ''' </summary>
    Public Function CopyTrialData(ByRef fromTrial As TrialDatum, ByRef toTrial As TrialDatum) As Boolean
        Dim returnvalue As Boolean = False

        Try
            toTrial.inUse = fromTrial.inUse
            toTrial.indexNum = fromTrial.indexNum
            toTrial.fileName = fromTrial.fileName
            toTrial.fullFileName = fromTrial.fullFileName
            toTrial.trialDate = fromTrial.trialDate
            toTrial.swVersion = fromTrial.swVersion
            toTrial.displayUnitsIndex = fromTrial.displayUnitsIndex
            toTrial.trialComment = fromTrial.trialComment
            toTrial.dataChanged = fromTrial.dataChanged
            toTrial.trialEdited = fromTrial.trialEdited
            toTrial.radarUnitsIndex = fromTrial.radarUnitsIndex
            toTrial.samplerate = fromTrial.samplerate
            toTrial.timePeriod = fromTrial.timePeriod
            toTrial.rawLength = fromTrial.rawLength
            toTrial.rawDataTypeIndex = fromTrial.rawDataTypeIndex
            toTrial.procLength = fromTrial.procLength
            toTrial.dataTypeIndex = fromTrial.dataTypeIndex
            toTrial.filterTypeIndex = fromTrial.filterTypeIndex
            toTrial.calcDataTypeIndex = fromTrial.calcDataTypeIndex
            toTrial.extrapStartInsPts = fromTrial.extrapStartInsPts
            toTrial.extrapEndInsPts = fromTrial.extrapEndInsPts
            toTrial.isAverageTrial = fromTrial.isAverageTrial
            ' ReDim to Length - 1 gives the target exactly the source's element count. A source
            ' with 0 elements gives ReDim(-1), which is a valid empty array. Existing contents of
            ' the target array are discarded.
            ReDim toTrial.avgTrialFileNameList(fromTrial.avgTrialFileNameList.Length - 1)
            For i As Integer = 0 To fromTrial.avgTrialFileNameList.Length - 1
                toTrial.avgTrialFileNameList(i) = fromTrial.avgTrialFileNameList(i)
            Next
            ' Each array follows the same pattern: resize the target, then copy index by index. If
            ' a source array is Nothing, its Length throws, and the arrays not yet reached keep
            ' their old values in toTrial.
            ReDim toTrial.rawSampleNum(fromTrial.rawSampleNum.Length - 1)
            For i As Integer = 0 To fromTrial.rawSampleNum.Length - 1
                toTrial.rawSampleNum(i) = fromTrial.rawSampleNum(i)
            Next
            ReDim toTrial.rawData(fromTrial.rawData.Length - 1)
            For i As Integer = 0 To fromTrial.rawData.Length - 1
                toTrial.rawData(i) = fromTrial.rawData(i)
            Next
            ReDim toTrial.rawTimeLine(fromTrial.rawTimeLine.Length - 1)
            For i As Integer = 0 To fromTrial.rawTimeLine.Length - 1
                toTrial.rawTimeLine(i) = fromTrial.rawTimeLine(i)
            Next
            ReDim toTrial.sampleNum(fromTrial.sampleNum.Length - 1)
            For i As Integer = 0 To fromTrial.sampleNum.Length - 1
                toTrial.sampleNum(i) = fromTrial.sampleNum(i)
            Next
            ReDim toTrial.procTimeLine(fromTrial.procTimeLine.Length - 1)
            For i As Integer = 0 To fromTrial.procTimeLine.Length - 1
                toTrial.procTimeLine(i) = fromTrial.procTimeLine(i)
            Next
            ReDim toTrial.trimData(fromTrial.trimData.Length - 1)
            For i As Integer = 0 To fromTrial.trimData.Length - 1
                toTrial.trimData(i) = fromTrial.trimData(i)
            Next
            ReDim toTrial.procData(fromTrial.procData.Length - 1)
            For i As Integer = 0 To fromTrial.procData.Length - 1
                toTrial.procData(i) = fromTrial.procData(i)
            Next
            ReDim toTrial.procAccel(fromTrial.procAccel.Length - 1)
            For i As Integer = 0 To fromTrial.procAccel.Length - 1
                toTrial.procAccel(i) = fromTrial.procAccel(i)
            Next
            ReDim toTrial.procDist(fromTrial.procDist.Length - 1)
            For i As Integer = 0 To fromTrial.procDist.Length - 1
                toTrial.procDist(i) = fromTrial.procDist(i)
            Next
            ReDim toTrial.inclPoint(fromTrial.inclPoint.Length - 1)
            For i As Integer = 0 To fromTrial.inclPoint.Length - 1
                toTrial.inclPoint(i) = fromTrial.inclPoint(i)
            Next

            ' Reached only after every array has been copied. Any exception skips this line, so
            ' the method returns False while toTrial may be partly overwritten.
            returnvalue = True

        Catch ex As Exception
            ' Failures are logged and reported only through the False return value. Nothing is
            ' rethrown.
            mainForm.log.LogException(ex)

        End Try

        Return returnvalue

    End Function

End Class

''' <summary>
''' Flat container with public fields, used as the save format for a trial. The length fields are
''' filled alongside the arrays by TrialDatum.MakeSerializable.
''' </summary>
Public Class SerializableTrialDatum
    Private mainForm As Main
    Public inUse As Boolean = False
    Public indexNum As Integer
    Public fileName As String = ""
    Public fullFileName As String = ""
    Public trialDate As Date
    Public swVersion As String
    Public displayUnitsIndex As Integer
    Public trialComment As String
    Public dataChanged As Boolean
    Public trialEdited As Boolean
    Public radarUnitsIndex As Integer
    Public samplerate As Single
    Public timePeriod As Single
    Public rawLength As Integer
    Public rawDataTypeIndex As Integer
    Public procLength As Integer
    Public dataTypeIndex As Integer
    Public filterTypeIndex As Integer
    Public calcDataTypeIndex As Integer
    Public extrapStartInsPts As Integer
    Public extrapEndInsPts As Integer
    Public tempDataLength As Integer
    Public tempTimeLineLength As Integer
    ''' <summary>
    ''' Each length field is meant to equal the Length of the array with the matching name at the
    ''' time MakeSerializable ran.
    ''' </summary>
    Public rawSampleNumLength As Integer
    Public rawDataLength As Integer
    Public rawTimeLineLength As Integer
    Public preProcDataLength As Integer
    Public preProcTimeLineLength As Integer
    Public sampleNumLength As Integer
    Public procTimeLineLength As Integer
    Public trimDataLength As Integer
    Public procDataLength As Integer
    Public procAccelLength As Integer
    Public procDistLength As Integer
    Public inclPointLength As Integer
    Public tempData() As Single
    Public tempTimeLine() As Single
    Public tempLength As Integer
    Public rawSampleNum() As Integer
    Public rawData() As Single
    Public rawTimeLine() As Single
    Public preProcData() As Single
    Public preProcTimeLine() As Single
    Public sampleNum() As Integer
    Public procTimeLine() As Single
    Public trimData() As Single
    Public procData() As Single
    Public procAccel() As Single
    Public procDist() As Single
    Public inclPoint() As Boolean
    Public trimUsingAccel As Boolean
    Public trimUsingRepeated As Boolean
    Public trimUsingZero As Boolean
    Public interpolationMethod As Integer
    Public AvgTrialFileNameList() As String
End Class
