''' <summary>
''' Chooses the serial port baud rate (SetupForm's port setup button). It edits main.Config
''' directly: SetupForm compares the rate before and after to mark its Apply.
''' </summary>
Public Class SerialPortSetup

    Private setup As SetupForm
    Private main As Main
    Private log As LogHandler

    Public Sub New(ByRef setup As SetupForm, ByRef main As Main)
        Me.setup = setup
        Me.main = main
        Me.log = main.log
        InitializeComponent()
    End Sub

    Private Sub SerialPortSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            For Each rate As Integer In BaudRates
                BaudRateComboBox.Items.Add(rate)
            Next
            ' A stored rate that is not in BaudRates leaves nothing selected; OK then keeps it.
            BaudRateComboBox.SelectedItem = CInt(main.Config.SerialPortBaudRate)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Both the Config (a String) and the port are set: SaveConfig copies SerialPort1.BaudRate back
    ''' into Config, and CheckSetupChanged compares the two.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            If BaudRateComboBox.SelectedIndex >= 0 Then
                Dim rate As Integer = CInt(BaudRateComboBox.SelectedItem)
                main.Config.SerialPortBaudRate = CStr(rate)
                main.SerialPort1.BaudRate = rate
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
        DialogResult = DialogResult.OK
    End Sub

End Class
