''' <summary>
''' Modeless readout of the graph cursor (Graph > Read Coordinates). GraphForm fills the labels
''' through Main.ReadCoord; this form only switches the graph's read mode on and off.
''' </summary>
Public Class ReadCoordinatesForm

    Private main As Main
    Private log As LogHandler

    Public Sub New(ByRef main As Main)

        Me.main = main
        Me.log = main.log

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Owned by the main window, so it stays in front of the graph while the cursor is moved.
        Me.Owner = main

    End Sub

    ''' <summary>
    ''' Load runs on the first Show, after Main.ReadCoordinates has stored this form in
    ''' Main.ReadCoord, which SetReadPointMode uses to fill the labels.
    ''' </summary>
    Private Sub ReadCoordinatesForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            main.Graph.SetReadPointMode(True)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closing disposes the form (Main recreates it next time) and gives the graph back its zoom mode.
    ''' </summary>
    Private Sub ReadCoordinatesForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            main.Graph.SetReadPointMode(False)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

End Class
