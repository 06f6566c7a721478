Namespace ZENDEZO
Partial Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabButton10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel17 As RenlevoControls.PanelLabelTop
    Friend WithEvents LegendFrameCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LegendFrameSplitButton As RenlevoControls.SplitButton
    Friend WithEvents LegendTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendFillSplitButton As RenlevoControls.SplitButton
    Friend WithEvents LegendFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents TmsMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsMenu3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsMenu4 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
