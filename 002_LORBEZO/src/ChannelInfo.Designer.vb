<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChannelInfo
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
        Me.GroupBox_AnaChan = New System.Windows.Forms.GroupBox
        Me.ListView_AnaChan = New System.Windows.Forms.ListView
        Me.GroupBox_DigChan = New System.Windows.Forms.GroupBox
        Me.ListView_DigChan = New System.Windows.Forms.ListView
        Me.GroupBox_EventChan = New System.Windows.Forms.GroupBox
        Me.ListView_EventChan = New System.Windows.Forms.ListView
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.GroupBox_AnaChan.SuspendLayout()
        Me.GroupBox_DigChan.SuspendLayout()
        Me.GroupBox_EventChan.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_AnaChan
        '
        Me.GroupBox_AnaChan.Controls.Add(Me.ListView_AnaChan)
        Me.GroupBox_AnaChan.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_AnaChan.Name = "GroupBox_AnaChan"
        Me.GroupBox_AnaChan.Size = New System.Drawing.Size(869, 300)
        Me.GroupBox_AnaChan.TabIndex = 0
        Me.GroupBox_AnaChan.TabStop = False
        Me.GroupBox_AnaChan.Text = "Analogue Channels"
        '
        'ListView_AnaChan
        '
        Me.ListView_AnaChan.FullRowSelect = True
        Me.ListView_AnaChan.Location = New System.Drawing.Point(15, 19)
        Me.ListView_AnaChan.Name = "ListView_AnaChan"
        Me.ListView_AnaChan.Size = New System.Drawing.Size(840, 269)
        Me.ListView_AnaChan.TabIndex = 0
        Me.ListView_AnaChan.UseCompatibleStateImageBehavior = False
        Me.ListView_AnaChan.View = System.Windows.Forms.View.Details
        '
        'GroupBox_DigChan
        '
        Me.GroupBox_DigChan.Controls.Add(Me.ListView_DigChan)
        Me.GroupBox_DigChan.Location = New System.Drawing.Point(12, 324)
        Me.GroupBox_DigChan.Name = "GroupBox_DigChan"
        Me.GroupBox_DigChan.Size = New System.Drawing.Size(869, 200)
        Me.GroupBox_DigChan.TabIndex = 1
        Me.GroupBox_DigChan.TabStop = False
        Me.GroupBox_DigChan.Text = "Binary Channels"
        '
        'ListView_DigChan
        '
        Me.ListView_DigChan.FullRowSelect = True
        Me.ListView_DigChan.Location = New System.Drawing.Point(15, 19)
        Me.ListView_DigChan.Name = "ListView_DigChan"
        Me.ListView_DigChan.Size = New System.Drawing.Size(840, 169)
        Me.ListView_DigChan.TabIndex = 0
        Me.ListView_DigChan.UseCompatibleStateImageBehavior = False
        Me.ListView_DigChan.View = System.Windows.Forms.View.Details
        '
        'GroupBox_EventChan
        '
        Me.GroupBox_EventChan.Controls.Add(Me.ListView_EventChan)
        Me.GroupBox_EventChan.Location = New System.Drawing.Point(12, 536)
        Me.GroupBox_EventChan.Name = "GroupBox_EventChan"
        Me.GroupBox_EventChan.Size = New System.Drawing.Size(869, 130)
        Me.GroupBox_EventChan.TabIndex = 2
        Me.GroupBox_EventChan.TabStop = False
        Me.GroupBox_EventChan.Text = "Events"
        '
        'ListView_EventChan
        '
        Me.ListView_EventChan.FullRowSelect = True
        Me.ListView_EventChan.Location = New System.Drawing.Point(15, 19)
        Me.ListView_EventChan.Name = "ListView_EventChan"
        Me.ListView_EventChan.Size = New System.Drawing.Size(840, 99)
        Me.ListView_EventChan.TabIndex = 0
        Me.ListView_EventChan.UseCompatibleStateImageBehavior = False
        Me.ListView_EventChan.View = System.Windows.Forms.View.Details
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
        'ChannelInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(893, 719)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.GroupBox_AnaChan)
        Me.Controls.Add(Me.GroupBox_DigChan)
        Me.Controls.Add(Me.GroupBox_EventChan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "ChannelInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Disturbance Channel Data"
        Me.GroupBox_AnaChan.ResumeLayout(False)
        Me.GroupBox_DigChan.ResumeLayout(False)
        Me.GroupBox_EventChan.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_AnaChan As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_AnaChan As System.Windows.Forms.ListView
    Friend WithEvents GroupBox_DigChan As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_DigChan As System.Windows.Forms.ListView
    Friend WithEvents GroupBox_EventChan As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_EventChan As System.Windows.Forms.ListView
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
