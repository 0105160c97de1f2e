' Declares a Windows Forms window as a designer-generated partial class, holding controls for
' timer and upload values plus private references to a Main object, a log handler, a RecordForm
' and file dialogs.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetupForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles clauses attach to these controls, and Friend
    ''' exposes them to other code in the same assembly.
    ''' </summary>
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents RecordEndTimerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DataReceiveTimerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label66 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown accepts only numbers within its Minimum and Maximum range.
    ''' </summary>
    Friend WithEvents UploadTimeoutTimerNumUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents UploadReceiveTimerNumUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label

#Region "Variables"
    Private Main As Main
    Private log As LogHandler
    Private Record As RecordForm
    ''' <summary>
    ''' Declared without New, both dialogs are Nothing until assigned.
    ''' </summary>
    Private OpenFileDialog1 As OpenFileDialog
    Private SaveFileDialog1 As SaveFileDialog

#End Region

End Class
