<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateDirectory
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
        Me.Button_OK = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.GroupBox_DirectoryName = New System.Windows.Forms.GroupBox
        Me.TextBox_CreateDir = New System.Windows.Forms.TextBox
        Me.GroupBox_DirectoryName.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_OK
        '
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_OK.Location = New System.Drawing.Point(136, 72)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(51, 23)
        Me.Button_OK.TabIndex = 1
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(12, 72)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(51, 23)
        Me.Button_Cancel.TabIndex = 2
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox_DirectoryName
        '
        Me.GroupBox_DirectoryName.Controls.Add(Me.TextBox_CreateDir)
        Me.GroupBox_DirectoryName.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_DirectoryName.Name = "GroupBox_DirectoryName"
        Me.GroupBox_DirectoryName.Size = New System.Drawing.Size(175, 52)
        Me.GroupBox_DirectoryName.TabIndex = 3
        Me.GroupBox_DirectoryName.TabStop = False
        Me.GroupBox_DirectoryName.Text = "Type Directory Name"
        '
        'TextBox_CreateDir
        '
        Me.TextBox_CreateDir.Location = New System.Drawing.Point(11, 19)
        Me.TextBox_CreateDir.Name = "TextBox_CreateDir"
        Me.TextBox_CreateDir.Size = New System.Drawing.Size(152, 20)
        Me.TextBox_CreateDir.TabIndex = 1
        '
        'CreateDirectory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 103)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_DirectoryName)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_OK)
        Me.Name = "CreateDirectory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Directory"
        Me.GroupBox_DirectoryName.ResumeLayout(False)
        Me.GroupBox_DirectoryName.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox_DirectoryName As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_CreateDir As System.Windows.Forms.TextBox
End Class
