<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RelayCharacteristicSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.GroupBox_SettingData = New System.Windows.Forms.GroupBox
        Me.ListView_Characteristic = New System.Windows.Forms.ListView
        Me.GroupBox_SettingData.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(413, 474)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(60, 25)
        Me.Button_Cancel.TabIndex = 22
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox_SettingData
        '
        Me.GroupBox_SettingData.Controls.Add(Me.ListView_Characteristic)
        Me.GroupBox_SettingData.Location = New System.Drawing.Point(12, 19)
        Me.GroupBox_SettingData.Name = "GroupBox_SettingData"
        Me.GroupBox_SettingData.Size = New System.Drawing.Size(461, 438)
        Me.GroupBox_SettingData.TabIndex = 23
        Me.GroupBox_SettingData.TabStop = False
        '
        'ListView_Characteristic
        '
        Me.ListView_Characteristic.FullRowSelect = True
        Me.ListView_Characteristic.GridLines = True
        Me.ListView_Characteristic.Location = New System.Drawing.Point(15, 19)
        Me.ListView_Characteristic.Name = "ListView_Characteristic"
        Me.ListView_Characteristic.Size = New System.Drawing.Size(431, 405)
        Me.ListView_Characteristic.TabIndex = 0
        Me.ListView_Characteristic.UseCompatibleStateImageBehavior = False
        '
        'RelayCharacteristicSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 511)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_SettingData)
        Me.Controls.Add(Me.Button_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "RelayCharacteristicSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relay Setting Data"
        Me.GroupBox_SettingData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox_SettingData As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_Characteristic As System.Windows.Forms.ListView
End Class
