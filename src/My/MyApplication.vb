' Handles application-wide events. Startup waits for any splash screen window to exist. Later
' launches pass their command-line arguments to the running main form. Unhandled exceptions are
' shown in a message box while the application keeps running.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            If Me.SplashScreen IsNot Nothing Then
                ' Polls every 50 ms until the splash screen's window handle exists, holding
                ' startup until then.
                While Not Me.SplashScreen.IsHandleCreated
                    System.Threading.Thread.Sleep(50)
                End While
            End If
        End Sub

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            If TypeOf MainForm Is Global.TelteRex.Main Then
                ' The array is sized to the argument count so CopyTo fills it exactly. With no
                ' arguments the upper bound is -1, which gives an empty array.
                Dim commandLineArgs(e.CommandLine.Count - 1) As String
                e.CommandLine.CopyTo(commandLineArgs, 0)
                CType(MainForm, Global.TelteRex.Main).ShowMultipleInstance(commandLineArgs)
            End If
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim errorText As String = e.Exception.Source & " encountered an error: " & e.Exception.Message & vbCrLf & e.Exception.StackTrace
            MessageBox.Show("An error has occurred:" & vbCrLf & errorText & vbCrLf & vbCrLf & "If this is a recurring error, try closing the application and restarting.", "Exception Error")
            ' The application keeps running after the message box is dismissed, rather than
            ' shutting down.
            e.ExitApplication = False
        End Sub

    End Class

End Namespace
