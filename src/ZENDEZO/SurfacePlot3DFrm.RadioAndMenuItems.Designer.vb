Imports RenlevoControls

Namespace ZENDEZO
Partial NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmsMenu5 As ToolStripMenuItem
    Friend WithEvents tmsMenu6 As ToolStripMenuItem
    Friend WithEvents tmsMenu7 As ToolStripMenuItem
    Friend WithEvents tmsMenu8 As ToolStripMenuItem
    Friend WithEvents tmsMenu9 As ToolStripMenuItem
    Friend WithEvents tmsMenu10 As ToolStripMenuItem
    Friend WithEvents tmsMenu11 As ToolStripMenuItem
    Friend WithEvents contextMenuStrip2 As ContextMenuStrip
    Friend WithEvents tsmMenu1 As ToolStripMenuItem
    Friend WithEvents tsmMenu2 As ToolStripMenuItem
    Friend WithEvents tsmMenu3 As ToolStripMenuItem
    Friend WithEvents tsmMenu4 As ToolStripMenuItem
    Friend WithEvents tsmMenu5 As ToolStripMenuItem
    Friend WithEvents tsmMenu6 As ToolStripMenuItem
    Friend WithEvents tsmMenu7 As ToolStripMenuItem
    Friend WithEvents tsmMenu8 As ToolStripMenuItem
    Friend WithEvents tsmMenu9 As ToolStripMenuItem
    Friend WithEvents tsmMenu10 As ToolStripMenuItem
    Friend WithEvents tsmMenu11 As ToolStripMenuItem
    Friend WithEvents panel7 As PanelNC
    Friend WithEvents headingUnderline50 As HeadingUnderline
    Friend WithEvents label169 As LabelNC
    Friend WithEvents panel8 As PanelNC
    Friend WithEvents headingUnderline51 As HeadingUnderline
    Friend WithEvents tabControlNC1 As TabControlNC
    Friend WithEvents ltabPage1 As TabPage
    Friend WithEvents ltabPage3 As TabPage
    Friend WithEvents panelNC1 As PanelNC
    Friend WithEvents panelNC111 As PanelNC
    Friend WithEvents radio5 As RadioButtonNC
    Friend WithEvents radio14 As RadioButtonNC
    Friend WithEvents radio9 As RadioButtonNC
    Friend WithEvents radio4 As RadioButtonNC
    Friend WithEvents radio18 As RadioButtonNC
    Friend WithEvents radio13 As RadioButtonNC
    Friend WithEvents radio8 As RadioButtonNC
    Friend WithEvents radio21 As RadioButtonNC
    Friend WithEvents radio20 As RadioButtonNC
    Friend WithEvents radio19 As RadioButtonNC
    Friend WithEvents radio3 As RadioButtonNC
    Friend WithEvents radio2 As RadioButtonNC
End Class
End Namespace
