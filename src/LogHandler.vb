Option Explicit On
Option Strict On

Imports System.IO

''' <summary>
''' Logs to the main form's error list and/or appends to a text log file, depending on logScreenMode
''' and logFileMode.
''' </summary>
Public Class LogHandler
    Private mainForm As Main
    ''' <summary>
    ''' Starts at 0 for each instance and is not saved, so numbering restarts each run while the
    ''' file keeps being appended to.
    ''' </summary>
    Private logEntryCounter As Integer
    Friend Enum severity As Integer
        WARNING_MESSAGE = LogType.Info
    End Enum

    Public Sub New(ByRef main As Main)
        Me.mainForm = main
    End Sub

    Friend Sub LogEvent(logstr As String, mylogType As Integer)
        Dim logFilePath As String
        Dim msg As String = ""
        Dim writer As StreamWriter = Nothing
        Dim errNumber As Integer       'the index # for writing to the top-of-list errorData array

        Try
            'Log the message onscreen according to configuration Mode settings (Normal, Verbose, or Off; default to Normal)
            If logScreenMode Then
                Select Case mylogType
                    Case LogType.ExcptErr
                        errNumber = mainForm.ErrorGetNextRecord()
                        mainForm.errorData(errNumber) = New ErrorDatum
                        mainForm.errorData(errNumber).indexNum = errNumber
                        mainForm.errorData(errNumber).Text = ("Message No. " & mainForm.errorMsgCount & "  " & Now.ToString & vbCrLf)
                        mainForm.errorData(errNumber).Text += logstr
                        ' Counts only entries that were actually listed on screen, so this number
                        ' and the file entry number can differ.
                        mainForm.errorMsgCount += 1
                        mainForm.errorData(errNumber).Type = "Exception Error"
                        mainForm.MarkStatusLabel(LogType.ExcptErr)

                    Case LogType.SysErr
                        errNumber = mainForm.ErrorGetNextRecord()
                        mainForm.errorData(errNumber) = New ErrorDatum
                        mainForm.errorData(errNumber).indexNum = errNumber
                        mainForm.errorData(errNumber).Text = ("Message No. " & mainForm.errorMsgCount & "  " & Now.ToString & vbCrLf)
                        mainForm.errorData(errNumber).Text += logstr
                        mainForm.errorMsgCount += 1
                        mainForm.errorData(errNumber).Type = "System Error"
                        mainForm.MarkStatusLabel(LogType.SysErr)

                    Case LogType.Info
                        If logVerboseMode Then
                            errNumber = mainForm.ErrorGetNextRecord()
                            mainForm.errorData(errNumber) = New ErrorDatum
                            mainForm.errorData(errNumber).indexNum = errNumber
                            mainForm.errorData(errNumber).Text = ("Message No. " & mainForm.errorMsgCount & "  " & Now.ToString & vbCrLf)
                            mainForm.errorData(errNumber).Text += logstr
                            mainForm.errorMsgCount += 1
                            mainForm.errorData(errNumber).Type = "Info Message"
                            mainForm.MarkStatusLabel(LogType.Info)
                        End If
                End Select
            End If

            'Log the message to the log file (Create it if it doesn't exist); default to logFileMode=False (skip filelogging)
            If (logFileMode) Then
                ' Plain concatenation, so userAppDataPath must end with a path separator.
                logFilePath = userAppDataPath + logFileName

                'start with the log entry # (apply a formatting string) and add a comma and space(,_)
                logEntryCounter += 1
                ' Pads to at least seven digits: 42 becomes "0000042", and 12345678 stays as it
                ' is.
                msg = Format(logEntryCounter, "000000#")  'default log file entries start with a padded 7 or more digit log entry counter (Format(x,"000000#"))
                msg += ", "
                'next add the log date (need a formatting string) followed by a comma and space 
                msg += Format(Now, "MM/dd/yyyy, HH:mm:ss, ")
                'next append Type info
                Select Case mylogType
                    Case LogType.Info
                        ' PadRight(10) lines up the type column; a longer name would not be cut.
                        msg += [Enum].GetName(GetType(LogType), LogType.Info).PadRight(10) + ", "
                    Case LogType.ExcptErr
                        msg += [Enum].GetName(GetType(LogType), LogType.ExcptErr).PadRight(10) + ", "
                    Case LogType.SysErr
                        msg += [Enum].GetName(GetType(LogType), LogType.SysErr).PadRight(10) + ", "
                End Select

                'finish the string with the logged message string
                msg += logstr

                ' True appends. The file is opened for each entry and closed in Finally.
                writer = New StreamWriter(logFilePath, True, System.Text.Encoding.GetEncoding(1252))
                writer.WriteLine(msg)
            End If

        Catch ex1 As DirectoryNotFoundException
            ' Failures are shown with MsgBox, not logged, so LogEvent never calls itself. msg may
            ' still be empty or partial at this point.
            MsgBox(msg & " ( - couldn't log to " & logFileName & ")" + ex1.Message)
        Catch Excep As Exception
            MsgBox(msg & " ( - couldn't log to " & logFileName & ")" + Excep.Message)
        Finally
            If writer IsNot Nothing Then writer.Close()
        End Try

    End Sub

    Public Sub LogException(ByRef Excep As Exception)
        ' A Nothing HelpLink adds nothing to the string.
        Dim exName As String = Excep.TargetSite.Name + " error:" + Excep.Message + Excep.HelpLink
        Me.LogEvent(exName, LogType.ExcptErr)
        ' Written as a second entry, so one exception uses two entry numbers.
        exName = Excep.TargetSite.Name + " " + Excep.StackTrace
        Me.LogEvent(exName, LogType.ExcptErr)
    End Sub

End Class
