''' <summary>
''' Help > About: program name, version and copyright. OK (also Enter or Escape) closes it.
''' </summary>
Public Class AboutForm

    Private main As Main
    Private log As LogHandler

    Public Sub New(ByRef main As Main)

        Me.main = main
        Me.log = main.log

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Text = "About " & My.Application.Info.AssemblyName
            TitleLabel.Text = My.Application.Info.AssemblyName
            ' The version Main stored at start-up, all four parts (e.g. 5.1.1.0).
            VersionLabel.Text = "Version " & main.GetVersion().ToString
            CopyrightLabel.Text = My.Application.Info.Copyright
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

End Class
