<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralInfo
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
        Me.GroupBox_GeneralData = New System.Windows.Forms.GroupBox
        Me.ListView_General = New System.Windows.Forms.ListView
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.GroupBox_GeneralData.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_GeneralData
        '
        Me.GroupBox_GeneralData.Controls.Add(Me.ListView_General)
        Me.GroupBox_GeneralData.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_GeneralData.Name = "GroupBox_GeneralData"
        Me.GroupBox_GeneralData.Size = New System.Drawing.Size(869, 653)
        Me.GroupBox_GeneralData.TabIndex = 0
        Me.GroupBox_GeneralData.TabStop = False
        Me.GroupBox_GeneralData.Text = "GroupBox1"
        '
        'ListView_General
        '
        Me.ListView_General.Location = New System.Drawing.Point(15, 19)
        Me.ListView_General.Name = "ListView_General"
        Me.ListView_General.Size = New System.Drawing.Size(840, 617)
        Me.ListView_General.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView_General.TabIndex = 0
        Me.ListView_General.UseCompatibleStateImageBehavior = False
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(807, 682)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(60, 25)
        Me.Button_Cancel.TabIndex = 8
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'GeneralInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(893, 719)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.GroupBox_GeneralData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "GeneralInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Disturbance General Data"
        Me.GroupBox_GeneralData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_GeneralData As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_General As System.Windows.Forms.ListView
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
