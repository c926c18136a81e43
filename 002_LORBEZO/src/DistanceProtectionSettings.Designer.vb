<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DistanceProtectionSettings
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
        Me.GroupBox_GeneralData = New System.Windows.Forms.GroupBox()
        Me.ListView_Settings = New System.Windows.Forms.ListView()
        Me.GroupBox_GeneralData.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_GeneralData
        '
        Me.GroupBox_GeneralData.Controls.Add(Me.ListView_Settings)
        Me.GroupBox_GeneralData.Location = New System.Drawing.Point(15, 20)
        Me.GroupBox_GeneralData.Name = "GroupBox_GeneralData"
        Me.GroupBox_GeneralData.Size = New System.Drawing.Size(308, 344)
        Me.GroupBox_GeneralData.TabIndex = 1
        Me.GroupBox_GeneralData.TabStop = False
        Me.GroupBox_GeneralData.Text = "GroupBox1"
        '
        'ListView_Settings
        '
        Me.ListView_Settings.Location = New System.Drawing.Point(15, 28)
        Me.ListView_Settings.Name = "ListView_Settings"
        Me.ListView_Settings.Size = New System.Drawing.Size(275, 300)
        Me.ListView_Settings.TabIndex = 0
        Me.ListView_Settings.UseCompatibleStateImageBehavior = False
        '
        'DistanceProtectionSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 401)
        Me.Controls.Add(Me.GroupBox_GeneralData)
        Me.Name = "DistanceProtectionSettings"
        Me.Text = "DistanceProtectionSettings"
        Me.GroupBox_GeneralData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_GeneralData As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_Settings As System.Windows.Forms.ListView
End Class
