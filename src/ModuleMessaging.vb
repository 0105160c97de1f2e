Option Strict On

''' <summary>
''' Framing values, command ids and names of the radar gun protocol used by MessageHandler.
''' </summary>
Module ModuleMessaging

    ''' <summary>
    ''' Not an ASCII character, so it never occurs in the speed lines that share the port; the
    ''' receiver skips everything before it.
    ''' </summary>
    Friend Const MessageStartByte As Integer = &HAA
    ''' <summary>The gun's id in requests.</summary>
    Friend Const MessageTransmitDestination As Integer = &H1
    ''' <summary>The computer's id in requests.</summary>
    Friend Const MessageTransmitSource As Integer = &H2
    ''' <summary>Replies go from the gun back to the computer, so the ids swap.</summary>
    Friend Const MessageReceiveDestination As Integer = MessageTransmitSource
    Friend Const MessageReceiveSource As Integer = MessageTransmitDestination
    Friend Const MessageRetryCount As Integer = 3

    ''' <summary>Delay in ms before the gun info is first read.</summary>
    Friend Const MessageGunInfoStartDelay As Integer = 1000
    ''' <summary>Delay in ms after a gun reset before the info is read again.</summary>
    Friend Const MessageGunResetDelay As Integer = 5000

    ''' <summary>
    ''' The product type string a 79 reply gives for an ATS II gun (one config byte &amp;H12).
    ''' </summary>
    Friend Const ATSIIProductType As String = "12"

    ''' <summary>
    ''' Receive states, in the order the fields of a frame arrive.
    ''' </summary>
    Friend Enum MessageState As Integer
        IDLE
        START
        DESTINATIONID
        SOURCEID
        PACKETTYPE
        PAYLOADLENGTHLSB
        PAYLOADLENGTHMSB
        COMMANDID
        ANTENNANUM
        CONFIGVALUES
        CHECKSUMLSB
        CHECKSUMMSB
        RXSUCCESS
        RXERROR
        CANCELLED
    End Enum

    ''' <summary>
    ''' Command ids. A set command is its get command plus &amp;H80.
    ''' </summary>
    Friend Enum MsgCommandID As Integer
        GetSaveMode = 9
        GetMemoryTime = 22
        GetOverWrite = 32
        GetNumTrials = 33
        GetTrialLength = 35
        GetProductID = 37
        GetUploadRate = 38
        GetDeleteStatus = 39
        GetPackStatus = 41
        GetTrigger = 42
        GetProductType = 79
        GetSerialNum = 80
        GetSwVersion = 81
        GetHwVersion = 82
        ResetGun = 84
        SetSaveMode = 137
        SaveRecordToFlash = 138
        SetOverWrite = 160
        SetSelectedTrial = 162
        SetUpload = 164
        SetUploadRate = 166
        SetDeleteStatus = 167
        SetPack = 169
        SetTrigger = 170
    End Enum

    ''' <summary>
    ''' Gun information queries.
    ''' </summary>
    Friend Enum QueryType As Integer
        Product_ID = 37
        Product_Type = 79
        Serial_Num = 80
        SW_Version = 81
        HW_Version = 82
    End Enum

    ''' <summary>
    ''' Log type passed to LogHandler.LogEvent; Exceptions equals LogType.ExcptErr.
    ''' </summary>
    Friend Enum EventType As Integer
        Exceptions = 2
    End Enum

    ''' <summary>
    ''' Display name for the product type string of a 79 reply.
    ''' </summary>
    Friend Function GetProductTypeName(ByVal code As String) As String
        If code = ATSIIProductType Then Return "ATS II"
        Return "Unknown (" & code & ")"
    End Function

End Module
