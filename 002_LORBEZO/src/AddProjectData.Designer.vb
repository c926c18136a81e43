<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddProjectData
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
        Me.GroupBox_AddProjectData = New System.Windows.Forms.GroupBox
        Me.TextBox_AdditionalText = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox_PrjName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button_OK = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.GroupBox_AddProjectData.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_AddProjectData
        '
        Me.GroupBox_AddProjectData.Controls.Add(Me.TextBox_AdditionalText)
        Me.GroupBox_AddProjectData.Controls.Add(Me.Label1)
        Me.GroupBox_AddProjectData.Controls.Add(Me.TextBox_PrjName)
        Me.GroupBox_AddProjectData.Controls.Add(Me.Label2)
        Me.GroupBox_AddProjectData.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_AddProjectData.Name = "GroupBox_AddProjectData"
        Me.GroupBox_AddProjectData.Size = New System.Drawing.Size(252, 85)
        Me.GroupBox_AddProjectData.TabIndex = 0
        Me.GroupBox_AddProjectData.TabStop = False
        '
        'TextBox_AdditionalText
        '
        Me.TextBox_AdditionalText.Location = New System.Drawing.Point(107, 50)
        Me.TextBox_AdditionalText.Name = "TextBox_AdditionalText"
        Me.TextBox_AdditionalText.Size = New System.Drawing.Size(127, 20)
        Me.TextBox_AdditionalText.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Additional Text:"
        '
        'TextBox_PrjName
        '
        Me.TextBox_PrjName.Location = New System.Drawing.Point(107, 23)
        Me.TextBox_PrjName.Name = "TextBox_PrjName"
        Me.TextBox_PrjName.Size = New System.Drawing.Size(127, 20)
        Me.TextBox_PrjName.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Project Name:"
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(204, 114)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(60, 25)
        Me.Button_OK.TabIndex = 13
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(12, 114)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(60, 25)
        Me.Button_Cancel.TabIndex = 14
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'AddProjectData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(276, 150)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.GroupBox_AddProjectData)
        Me.Name = "AddProjectData"
        Me.Text = "Edit Project Data"
        Me.GroupBox_AddProjectData.ResumeLayout(False)
        Me.GroupBox_AddProjectData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_AddProjectData As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_AdditionalText As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_PrjName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
