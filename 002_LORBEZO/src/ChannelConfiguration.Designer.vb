<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChannelConfiguration
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_File = New System.Windows.Forms.Label()
        Me.Label_Phase = New System.Windows.Forms.Label()
        Me.TextBox_AnalogueChannelPhaseConfig = New System.Windows.Forms.TextBox()
        Me.CheckBox_ActivateImpedanceChannelLimit = New System.Windows.Forms.CheckBox()
        Me.Label_Trip = New System.Windows.Forms.Label()
        Me.TextBox_BinaryChannelTripSignals = New System.Windows.Forms.TextBox()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label_File
        '
        Me.Label_File.Location = New System.Drawing.Point(12, 9)
        Me.Label_File.Name = "Label_File"
        Me.Label_File.Size = New System.Drawing.Size(460, 30)
        '
        'Label_Phase
        '
        Me.Label_Phase.Location = New System.Drawing.Point(12, 45)
        Me.Label_Phase.Name = "Label_Phase"
        Me.Label_Phase.Size = New System.Drawing.Size(460, 30)
        Me.Label_Phase.Text = "Analogue channels UL1,UL2,UL3,IL1,IL2,IL3,IN (and 8 pairs R,X of impedance channels):"
        '
        'TextBox_AnalogueChannelPhaseConfig
        '
        Me.TextBox_AnalogueChannelPhaseConfig.Location = New System.Drawing.Point(12, 78)
        Me.TextBox_AnalogueChannelPhaseConfig.Name = "TextBox_AnalogueChannelPhaseConfig"
        Me.TextBox_AnalogueChannelPhaseConfig.Size = New System.Drawing.Size(460, 20)
        Me.TextBox_AnalogueChannelPhaseConfig.TabIndex = 0
        '
        'CheckBox_ActivateImpedanceChannelLimit
        '
        Me.CheckBox_ActivateImpedanceChannelLimit.Location = New System.Drawing.Point(12, 108)
        Me.CheckBox_ActivateImpedanceChannelLimit.Name = "CheckBox_ActivateImpedanceChannelLimit"
        Me.CheckBox_ActivateImpedanceChannelLimit.Size = New System.Drawing.Size(460, 20)
        Me.CheckBox_ActivateImpedanceChannelLimit.TabIndex = 1
        Me.CheckBox_ActivateImpedanceChannelLimit.Text = "Activate impedance channel limit"
        '
        'Label_Trip
        '
        Me.Label_Trip.Location = New System.Drawing.Point(12, 138)
        Me.Label_Trip.Name = "Label_Trip"
        Me.Label_Trip.Size = New System.Drawing.Size(460, 16)
        Me.Label_Trip.Text = "Binary channels of the trip signals:"
        '
        'TextBox_BinaryChannelTripSignals
        '
        Me.TextBox_BinaryChannelTripSignals.Location = New System.Drawing.Point(12, 157)
        Me.TextBox_BinaryChannelTripSignals.Name = "TextBox_BinaryChannelTripSignals"
        Me.TextBox_BinaryChannelTripSignals.Size = New System.Drawing.Size(460, 20)
        Me.TextBox_BinaryChannelTripSignals.TabIndex = 2
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(316, 192)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(75, 23)
        Me.Button_OK.TabIndex = 3
        Me.Button_OK.Text = "OK"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(397, 192)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancel.TabIndex = 4
        Me.Button_Cancel.Text = "Cancel"
        '
        'ChannelConfiguration
        '
        Me.AcceptButton = Me.Button_OK
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(484, 227)
        Me.Controls.Add(Me.Label_File)
        Me.Controls.Add(Me.Label_Phase)
        Me.Controls.Add(Me.TextBox_AnalogueChannelPhaseConfig)
        Me.Controls.Add(Me.CheckBox_ActivateImpedanceChannelLimit)
        Me.Controls.Add(Me.Label_Trip)
        Me.Controls.Add(Me.TextBox_BinaryChannelTripSignals)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.Button_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "ChannelConfiguration"
        Me.Text = "Channel Configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_File As System.Windows.Forms.Label
    Friend WithEvents Label_Phase As System.Windows.Forms.Label
    Friend WithEvents TextBox_AnalogueChannelPhaseConfig As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_ActivateImpedanceChannelLimit As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Trip As System.Windows.Forms.Label
    Friend WithEvents TextBox_BinaryChannelTripSignals As System.Windows.Forms.TextBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
