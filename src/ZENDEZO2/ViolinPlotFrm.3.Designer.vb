Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents labelNc2 As RenlevoControls.LabelNC
    Friend WithEvents labelNc3 As RenlevoControls.LabelNC
    Friend WithEvents labelNc14 As RenlevoControls.LabelNC
    Friend WithEvents labelNc47 As RenlevoControls.LabelNC
    Friend WithEvents labelNc48 As RenlevoControls.LabelNC
    Friend WithEvents labelNc49 As RenlevoControls.LabelNC
    Friend WithEvents labelNc46 As RenlevoControls.LabelNC
    Friend WithEvents panelNc129 As RenlevoControls.PanelNC
    Friend WithEvents btnAddComment As RenlevoControls.ButtonNC
    Friend WithEvents panelNc131 As RenlevoControls.PanelNC
    Friend WithEvents btnCommentFont As RenlevoControls.ButtonNC
    Friend WithEvents textComment As RenlevoControls.TextBoxNC
    Friend WithEvents textCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents textCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents spinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents label170 As RenlevoControls.LabelNC
    Friend WithEvents spinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents label172 As RenlevoControls.LabelNC
    Friend WithEvents btnAddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents panelNc73 As RenlevoControls.PanelNC
    Friend WithEvents labelNc50 As RenlevoControls.LabelNC
    Friend WithEvents labelNc51 As RenlevoControls.LabelNC
    Friend WithEvents textRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents labelNc53 As RenlevoControls.LabelNC
    Friend WithEvents textRefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents labelNc55 As RenlevoControls.LabelNC
    Friend WithEvents labelNc57 As RenlevoControls.LabelNC
    Friend WithEvents labelNc59 As RenlevoControls.LabelNC
    Friend WithEvents btnRefSym As RenlevoControls.SplitButton
    Friend WithEvents btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents tabPage16Nc As System.Windows.Forms.TabPage
    Friend WithEvents panel2 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents panel5 As RenlevoControls.PanelNC
    Friend WithEvents label179 As RenlevoControls.LabelNC
    Friend WithEvents label180 As RenlevoControls.LabelNC
    Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents label173 As RenlevoControls.LabelNC
    Friend WithEvents comboGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents tabPage17Nc As System.Windows.Forms.TabPage
    Friend WithEvents panelNc78 As RenlevoControls.PanelNC
    Friend WithEvents tabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents panel13 As RenlevoControls.PanelNC
    Friend WithEvents label202 As RenlevoControls.LabelNC
    Friend WithEvents comboVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnVLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline60 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel16 As RenlevoControls.PanelNC
    Friend WithEvents label208 As RenlevoControls.LabelNC
    Friend WithEvents comboSLabelColorSource As RenlevoControls.ComboBoxNC
End Class
End Namespace
