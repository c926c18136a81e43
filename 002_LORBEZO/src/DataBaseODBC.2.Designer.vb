Partial Class DataBaseODBC
    Inherits System.Windows.Forms.Form

    Friend WithEvents DistanceZone2_2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone3_2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone4_2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone6_2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhaseSelection_2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DirectionalImpedance_2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomaticSOTF_2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PoleSlip_2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PowerSwingDetection_2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone1_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone2_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone3_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone4_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone5_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone6_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhaseSelection_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DirectionalImpedance_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomaticSOTF_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PoleSlip_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PowerSwingDetection_3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone1_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone2_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone3_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone4_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone5_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone6_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhaseSelection_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DirectionalImpedance_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomaticSOTF_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PoleSlip_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PowerSwingDetection_4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone1_5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone2_5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceZone3_5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
