' Partial Windows Forms dialog that declares the controls for entering one terminal's data: a move
' or copy choice, backup scope, a merged event list option, three FTP options, database user name
' and password, and project name with additional text.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AddTerminalData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the controls in InitializeComponent before the form is used, so the Friend control
    ''' fields are set once the constructor returns.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only when disposing is True; on finalizer calls they
            ' are left alone, and a Nothing container is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if disposing the component
            ' list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_Move As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Copy As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_BackupAllFiles As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_BackupDisturbanceFiles As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_MergedEventlist As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton_FTP_2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_FTP_1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_FTP_0 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_PasswordDB As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_UserNameDB As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_DbLogin As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox_ProjectAdditionalText As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox_ProjectName As System.Windows.Forms.TextBox

    Private ProjectPath As String
End Class
