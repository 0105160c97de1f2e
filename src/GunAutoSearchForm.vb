' Looks for a radar gun on the serial ports by sending a product-type query, first with the
' configured port and baud rate and then across every port in the setup form's list at each entry
' of SysConfigModule.BaudRates. Load starts StartDelayTimer, whose first tick runs SearchForGun,
' and Search Again reruns the same search. The form shares main.SerialPort1 with the rest of the
' program, closes it before each change of port and again when the form closes, and leaves it open
' at the settings where a gun answered. Cancel only sets a flag that the scan reads before each
' port and each baud attempt. A found gun can have its port and baud written into main.Config, and
' the gun type can be switched through the setup form's radio button.
Option Explicit On
Imports Teroid.NeedleGauge

Public Class GunAutoSearchForm

    Private activeLabelPointer As Integer = 0
    Private speedDataPointer As Integer = 0
    Private receiveActive As Boolean
    ''' <summary>
    ''' Set only in the inner baud loop, so the outer port loop can tell that a gun answered and
    ''' stop too.
    ''' </summary>
    Private gunFound As Boolean
    ''' <summary>
    ''' Cleared at the start of every search, set by the Cancel button, and read only between
    ''' attempts.
    ''' </summary>
    Private searchCancel As Boolean
    Private DataListSize As Integer = 4

    Private setup As SetupForm
    Private log As LogHandler

    Private msg As MessageHandler
    Private main As Main

    Private notFoundLabel As String = "Gun Not Found"

    ''' <summary>
    ''' Shown in turn, one per baud attempt, so the growing row of dots signals progress. The index
    ''' wraps back to the first entry after the twenty-fifth.
    ''' </summary>
    Private SearchLabels() As String = {"Searching.",
                                        "Searching..",
                                        "Searching...",
                                        "Searching....",
                                        "Searching.....",
                                        "Searching......",
                                        "Searching.......",
                                        "Searching........",
                                        "Searching.........",
                                        "Searching..........",
                                        "Searching...........",
                                        "Searching............",
                                        "Searching.............",
                                        "Searching..............",
                                        "Searching...............",
                                        "Searching................",
                                        "Searching.................",
                                        "Searching..................",
                                        "Searching...................",
                                        "Searching....................",
                                        "Searching.....................",
                                        "Searching......................",
                                        "Searching.......................",
                                        "Searching........................",
                                        "Searching........................."}
    ''' <summary>
    ''' main and setup are kept as references, and log is taken from main. msg is built only after
    ''' InitializeComponent and is the only path the queries below use to reach the gun.
    ''' </summary>
    Public Sub New(ByRef main As Main, ByRef setup As SetupForm)
        Me.main = main
        Me.setup = setup
        Me.log = main.log
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        msg = New MessageHandler(main)
    End Sub

    ''' <summary>
    ''' Returns Cancel just as Escape and the window close do, so the caller sees the same result
    ''' either way. Any config changes were already written during the search.
    ''' </summary>
    Private Sub OKButton1_Click(sender As Object, e As EventArgs) Handles OKButton1.Click
        Try
            'if wanting to close the form, just like to close the window
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the shared port so it is not left open at whatever settings the last probe used.
    ''' Errors are ignored so closing can't be blocked.
    ''' </summary>
    Private Sub GunAutoSearchForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If main.SerialPort1.IsOpen Then
                main.SerialPort1.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GunAutoSearchForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyValue = Keys.Escape Then
                Me.DialogResult = DialogResult.Cancel
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The search is started from the timer instead of here, which lets Load finish so the form can
    ''' appear before the search runs.
    ''' </summary>
    Private Sub GunAutoSearchForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            StartDelayTimer.Start()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Only sets the flag. A search in progress stops at its next check, before trying the next
    ''' port or baud rate.
    ''' </summary>
    Private Sub CancelButton1_Click(sender As Object, e As EventArgs) Handles CancelButton1.Click
        Try
            searchCancel = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The timer is stopped first so the search runs once and not on every tick.
    ''' </summary>
    Private Sub StartDelayTimer_Tick(sender As Object, e As EventArgs) Handles StartDelayTimer.Tick
        Try
            StartDelayTimer.Stop()
            SearchForGun()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs in two stages: one query with the configured settings, then a full scan of each port at
    ''' each baud rate if that fails. Every path ends at search_done, which re-enables Search Again.
    ''' </summary>
    Private Sub SearchForGun()
        SearchAgainButton.Enabled = False
        CancelButton1.Enabled = True
        OKButton1.Enabled = False
        searchCancel = False
        gunFound = False
        ' Dashes stand in until a port, baud rate or product type is actually tried or found.
        ComPortTextBox.Text = "-----"
        BaudRateTextBox.Text = "-----"
        ProductTypeTextBox.Text = "-----"
        ' Refreshes the setup form's port list before the full scan reads setup.InputPortComboBox.
        setup.GetAvailableComPorts()
        Try
            ' A SerialPort throws if PortName is changed while it is open, so it is closed first.
            If main.SerialPort1.IsOpen Then
                main.SerialPort1.Close()
            End If

            'Try Config Port/Baud
            Try
                main.SerialPort1.PortName = main.Config.SelectedInputPort
                ComPortTextBox.Text = main.Config.SelectedInputPort
                ' A missing port name or non-numeric configured baud rate throws here, and the
                ' search goes straight to the full scan.
                main.SerialPort1.BaudRate = CInt(main.Config.SerialPortBaudRate)
                BaudRateTextBox.Text = main.Config.SerialPortBaudRate
            Catch ex As Exception
                SearchingLabel.ForeColor = Color.Red
                SearchingLabel.Text = "Selected port not available."
                GoTo port_not_available
            End Try
            SearchingLabel.ForeColor = SystemColors.WindowText
            SearchingLabel.Text = "Searching current settings..."
            Try
                ' If this port can't be opened, control jumps straight to the full scan.
                main.SerialPort1.Open()
            Catch ex As Exception
                SearchingLabel.ForeColor = Color.Red
                SearchingLabel.Text = "Selected port not available."
                GoTo port_not_available
            End Try

            Dim nonatsiiProductTypeName As String
            ' An empty string means the query failed or got no reply, whether from an error or a
            ' failed send.
            Dim productType As String = GetProductType()
            If productType = "" Then
                SearchingLabel.ForeColor = Color.Red
                SearchingLabel.Text = "Gun not found using current settings."
            Else
                ' Only an exact match with ATSIIProductType counts as that gun type. Any other
                ' non-empty reply is still treated as a gun found.
                If productType = ATSIIProductType Then
                    ProductTypeTextBox.Text = GetProductTypeName(productType)
                    ' When the config already uses this gun type, the user is only informed.
                    ' Otherwise the switch is made by clicking the setup form's radio button, so
                    ' its own handler applies the change.
                    If main.Config.ATSIIGunUsed Then
                        MessageBox.Show("ATS II Radar Gun found using current config settings.", "Search Response", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Dim result = MessageBox.Show("ATS II Gun found using current config settings." + vbNewLine + vbNewLine + "Change gun type from ATS to ATS II?", "Search Response", MessageBoxButtons.YesNo,
                                 MessageBoxIcon.Question)
                        If result = Windows.Forms.DialogResult.Yes Then
                            setup.ATSIIGunTypeRadioButton.PerformClick()
                        End If
                    End If
                Else

                    nonatsiiProductTypeName = GetProductTypeName(productType)
                    ProductTypeTextBox.Text = nonatsiiProductTypeName
                    MessageBox.Show("Radar Gun found, but Product Type does not match ATS II.", "Search Response", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                SearchingLabel.ForeColor = Color.Green
                SearchingLabel.Text = "Radar Gun found."
                OKButton1.Enabled = True
                CancelButton1.Enabled = False
                ' A reply on the configured settings skips the full scan.
                GoTo search_done 'found!!
            End If
' Reached when the configured port can't be set or opened, and also by falling through when the
' query on it returned nothing.
port_not_available:

            'configured settings unsuccessful, check all settings
            Dim searchLabelIndex As Integer = 0
            SearchingLabel.ForeColor = SystemColors.WindowText
            SearchingLabel.Text = SearchLabels(searchLabelIndex)
            ' The port index i is also the combo box index, which lets a found port be selected in
            ' setup by index.
            For i = 0 To setup.InputPortComboBox.Items.Count - 1
                If searchCancel Then
                    OKButton1.Enabled = True
                    CancelButton1.Enabled = False
                    SearchingLabel.ForeColor = Color.Red
                    SearchingLabel.Text = "Searching Canceled."
                    GoTo search_done
                End If
                ' The previous port may still be open from the last iteration, so it is closed
                ' before PortName changes.
                If main.SerialPort1.IsOpen Then
                    main.SerialPort1.Close()
                End If
                main.SerialPort1.PortName = setup.InputPortComboBox.Items.Item(i)
                ComPortTextBox.Text = setup.InputPortComboBox.Items.Item(i)
                Try
                    ' A port that won't open is skipped without trying any baud rate on it.
                    main.SerialPort1.Open()
                Catch ex As Exception
                    Continue For 'try next port
                End Try

                ' The baud rates are tried from the last array entry down to the first. With three
                ' entries, j runs 2, 1, 0.
                For j = SysConfigModule.BaudRates.Length - 1 To 0 Step -1
                    If searchCancel Then
                        OKButton1.Enabled = True
                        CancelButton1.Enabled = False
                        SearchingLabel.ForeColor = Color.Red
                        SearchingLabel.Text = "Searching Canceled."
                        GoTo search_done
                    End If
                    SearchingLabel.Text = SearchLabels(searchLabelIndex)
                    searchLabelIndex += 1
                    ' With 25 labels the index runs from 0 to 24 and then resets to 0.
                    If searchLabelIndex > SearchLabels.Length - 1 Then
                        searchLabelIndex = 0
                    End If


                    ' The baud rate is changed while the port stays open, so each rate is probed
                    ' without reopening the port.
                    main.SerialPort1.BaudRate = SysConfigModule.BaudRates(j)
                    BaudRateTextBox.Text = SysConfigModule.BaudRates(j)
                    productType = GetProductType()
                    If productType <> "" Then
                        If productType = ATSIIProductType Then
                            ProductTypeTextBox.Text = GetProductTypeName(productType)
                            Dim result = MessageBox.Show("ATS II Gun found on " + main.SerialPort1.PortName + " at " + CStr(main.SerialPort1.BaudRate) + " Baud." + _
                                     vbNewLine + vbNewLine + "Set Input Port and Baudrate config settings to this found port?", "Search Response", MessageBoxButtons.YesNo,
                                     MessageBoxIcon.Question)

                            If result = Windows.Forms.DialogResult.Yes Then
                                ' PortName came from combo item i, so selecting index i keeps the
                                ' setup form in step with the config value written here.
                                main.Config.SelectedInputPort = main.SerialPort1.PortName
                                setup.InputPortComboBox.SelectedIndex = i
                                main.Config.SerialPortBaudRate = CStr(main.SerialPort1.BaudRate)
                            End If
                            If Not main.Config.ATSIIGunUsed Then
                                result = MessageBox.Show("Change gun type from ATS to ATS II?", "Search Response", MessageBoxButtons.YesNo,
                                 MessageBoxIcon.Question)
                                If result = Windows.Forms.DialogResult.Yes Then
                                    setup.ATSIIGunTypeRadioButton.PerformClick()
                                End If
                            End If
                        Else
                            nonatsiiProductTypeName = GetProductTypeName(productType)
                            ProductTypeTextBox.Text = nonatsiiProductTypeName
                            Dim result = MessageBox.Show("Radar Gun found on " + main.SerialPort1.PortName + " at " + CStr(main.SerialPort1.BaudRate) + " Baud." + _
                         vbNewLine + "  but Product Type does not match ATS II." + vbNewLine + vbNewLine + "Set Input Port and Baudrate config settings to this found port?",
                         "Search Response", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            If result = Windows.Forms.DialogResult.Yes Then
                                main.Config.SelectedInputPort = main.SerialPort1.PortName
                                setup.InputPortComboBox.SelectedIndex = i
                                main.Config.SerialPortBaudRate = CStr(main.SerialPort1.BaudRate)
                            End If

                        End If
                        SearchingLabel.ForeColor = Color.Green
                        SearchingLabel.Text = "Radar Gun Found."
                        OKButton1.Enabled = True
                        CancelButton1.Enabled = False
                        ' Exit For leaves only the baud loop. The gunFound check just below then
                        ' ends the port loop, and the port stays open at the matching settings.
                        gunFound = True
                        Exit For
                    End If
                Next
                If gunFound Then
                    Exit For
                End If
            Next
            ' Reached when every port and baud rate was tried without a reply.
            If Not gunFound Then
                OKButton1.Enabled = True
                CancelButton1.Enabled = False
                SearchingLabel.ForeColor = Color.Red
                SearchingLabel.Text = "Radar Gun Not Found."
            End If
        Catch ex As Exception
            ' Any other error is logged, and control still reaches search_done, so Search Again
            ' becomes available again.
            log.LogException(ex)
        End Try
search_done:
        SearchAgainButton.Enabled = True
    End Sub

    ''' <summary>
    ''' Sends a Product_Type query with argument 0 through msg at the port's current settings. It
    ''' returns the reply string on success, and an empty string if the send fails or throws, which
    ''' the search treats as no gun.
    ''' </summary>
    Private Function GetProductType() As String
        Dim productType As String = ""
        Try
            Dim resp As New MessageResponseDatum
            If msg.SendMessage(resp, QueryType.Product_Type, 0) Then
                productType = resp.StringReturnValue
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
        Return productType
    End Function

    ''' <summary>
    ''' Repeats the whole search, including the first try with the configured settings, which may
    ''' have been changed by the previous run.
    ''' </summary>
    Private Sub SearchAgainButton_Click(sender As Object, e As EventArgs) Handles SearchAgainButton.Click
        Try
            SearchForGun()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

End Class
