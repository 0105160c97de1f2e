' Defines a log category enumeration and a structure holding four single-precision values.
Option Strict On


Friend Enum LogType As Integer
    None = 0
    Info = 1
    ExcptErr = 2
    SysErr = 3
End Enum

Friend Structure filterParms
    Friend Tp As Single
    Friend G As Single
    Friend Q As Single
    Friend f As Single
End Structure
