''' <summary>
''' Shows a topmost dialog listing per-trial averages between a start and end X value. The
''' constructor stores the datum, Load fills the labels and grid from it, and Escape closes the
''' form. Every handler swallows exceptions silently, so a failure just leaves the form partly
''' filled.
''' </summary>
Public Class GraphAverageForm

#Region "Declarations"
    ''' <summary>
    ''' Set in the constructor before InitializeComponent and read only when the form loads.
    ''' </summary>
    Private avgdata As GraphAverageDatum
#End Region
#Region "Form Form_Load and KeyDown Events"
    Public Sub New(ByRef avgdata As GraphAverageDatum)
        Me.avgdata = avgdata
        InitializeComponent()
    End Sub
    Private Sub GraphAverageForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.TopMost = True
            PopulateAverageValuesForm(avgdata)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyValue = Keys.Escape Then Me.Close()
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "Progam Subs and Functions"

    Friend Sub PopulateAverageValuesForm(ByRef avgdata As GraphAverageDatum)
        Dim trialsDataGridView As DataGridView
        Try
            Me.Text = avgdata.Title
            XStartLabel.Text = Format(avgdata.StartX, "F2")
            XEndLabel.Text = Format(avgdata.EndX, "F2")
            XUnitsLabel1.Text = avgdata.XUnits
            XUnitsLabel2.Text = avgdata.XUnits
            Average.HeaderText = "Average (" & avgdata.YUnits & ")"
            trialsDataGridView = DataGridView1
            'add Info for each trial
            trialsDataGridView.Rows.Clear() ' remove earlier calculations
            ' TrialNames is read at the same index, so it needs at least as many entries as Avgs.
            For tIndex As Integer = 0 To avgdata.Avgs.Length - 1
                'only display trial if there is data
                If avgdata.Avgs(tIndex) <> graphNullData Then
                    trialsDataGridView.Rows.Add({avgdata.TrialNames(tIndex), Format(avgdata.Avgs(tIndex), "F2")})
                End If
            Next
            'clear row selection
            trialsDataGridView.ClearSelection()
            trialsDataGridView = Nothing

        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
