Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses. Assigning
    ''' another control to one of these fields moves those handlers to the new instance, and setting
    ''' it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents tabPanel13 As PanelLabelTop
    Friend WithEvents panelNc2 As PanelNC
    Friend WithEvents headingUnderline5 As HeadingUnderline
    Friend WithEvents panelNc3 As PanelNC
    Friend WithEvents headingUnderline15 As HeadingUnderline
    Friend WithEvents panelNc23 As PanelNC
    Friend WithEvents headingUnderline19 As HeadingUnderline
    Friend WithEvents panelNc48 As PanelNC
    Friend WithEvents headingUnderline22 As HeadingUnderline
    Friend WithEvents panelNc69 As PanelNC
    Friend WithEvents headingUnderline26 As HeadingUnderline
    Friend WithEvents panelNc74 As PanelNC
    Friend WithEvents headingUnderline29 As HeadingUnderline
    Friend WithEvents panelNc5 As PanelNC
    Friend WithEvents headingUnderline36 As HeadingUnderline
    Friend WithEvents panelNc77 As PanelNC
    Friend WithEvents headingUnderline37 As HeadingUnderline
    Friend WithEvents labelNc10 As LabelNC
    Friend WithEvents panelNc106 As PanelNC
    Friend WithEvents headingUnderline46 As HeadingUnderline
    Friend WithEvents labelNc11 As LabelNC
    Friend WithEvents labelNc16 As LabelNC
    Friend WithEvents headingUnderline42 As HeadingUnderline
    Friend WithEvents spinIntTransparency As SpinBoxNC
    Friend WithEvents spinBgTransparency As SpinBoxNC
    Friend WithEvents label20 As LabelNC
    Friend WithEvents headingUnderline44 As HeadingUnderline
    Friend WithEvents label162 As LabelNC
    Friend WithEvents label163 As LabelNC
    Friend WithEvents headingUnderline43 As HeadingUnderline
    Friend WithEvents checkLegendFrame As CheckBoxNC
    Friend WithEvents btnLegendFrame As SplitButton
    Friend WithEvents spinLegendTransparency As SpinBoxNC
    Friend WithEvents label157 As LabelNC
    Friend WithEvents btnLegendFill As SplitButton
    Friend WithEvents checkLegendFill As CheckBoxNC
    Friend WithEvents panelNc109 As PanelNC
    ''' <summary>
    ''' Friend makes these fields readable and writable from any code in the assembly. Replacing a
    ''' menu item here also rebinds its Handles-based click handlers, so swap the field itself
    ''' rather than a local copy.
    ''' </summary>
    Friend WithEvents contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tms6Item1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item10 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
