<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditStationList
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ListView_StationList = New System.Windows.Forms.ListView
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.Button_DownLoad = New System.Windows.Forms.Button
        Me.Button_DeleteItem = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ListView_StationList)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(187, 177)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Delete Items in Station List"
        '
        'ListView_StationList
        '
        Me.ListView_StationList.Location = New System.Drawing.Point(11, 26)
        Me.ListView_StationList.Name = "ListView_StationList"
        Me.ListView_StationList.Size = New System.Drawing.Size(165, 138)
        Me.ListView_StationList.TabIndex = 4
        Me.ListView_StationList.UseCompatibleStateImageBehavior = False
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(205, 166)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(85, 23)
        Me.Button_Cancel.TabIndex = 2
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Button_DownLoad
        '
        Me.Button_DownLoad.Location = New System.Drawing.Point(205, 18)
        Me.Button_DownLoad.Name = "Button_DownLoad"
        Me.Button_DownLoad.Size = New System.Drawing.Size(84, 23)
        Me.Button_DownLoad.TabIndex = 3
        Me.Button_DownLoad.Text = "Download List"
        Me.Button_DownLoad.UseVisualStyleBackColor = True
        '
        'Button_DeleteItem
        '
        Me.Button_DeleteItem.Location = New System.Drawing.Point(205, 47)
        Me.Button_DeleteItem.Name = "Button_DeleteItem"
        Me.Button_DeleteItem.Size = New System.Drawing.Size(84, 23)
        Me.Button_DeleteItem.TabIndex = 4
        Me.Button_DeleteItem.Text = "Delete Item"
        Me.Button_DeleteItem.UseVisualStyleBackColor = True
        '
        'EditStationList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(297, 197)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button_DeleteItem)
        Me.Controls.Add(Me.Button_DownLoad)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "EditStationList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Station List on Web Server"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_StationList As System.Windows.Forms.ListView
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Button_DownLoad As System.Windows.Forms.Button
    Friend WithEvents Button_DeleteItem As System.Windows.Forms.Button
End Class
