<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.AxPolarZIP1 = New AxPOLARZIPLib.AxPolarZIP
        CType(Me.AxPolarZIP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxPolarZIP1
        '
        Me.AxPolarZIP1.Location = New System.Drawing.Point(0, 0)
        Me.AxPolarZIP1.Name = "AxPolarZIP1"
        Me.AxPolarZIP1.OcxState = CType(resources.GetObject("AxPolarZIP1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxPolarZIP1.Size = New System.Drawing.Size(75, 23)
        Me.AxPolarZIP1.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 264)
        Me.Controls.Add(Me.AxPolarZIP1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.AxPolarZIP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxPolarZIP1 As AxPOLARZIPLib.AxPolarZIP

End Class
