Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents labelNc14 As RenlevoControls.LabelNC
    Friend WithEvents labelNc47 As RenlevoControls.LabelNC
    Friend WithEvents labelNc48 As RenlevoControls.LabelNC
    Friend WithEvents labelNc49 As RenlevoControls.LabelNC
    Friend WithEvents labelNc46 As RenlevoControls.LabelNC
    Friend WithEvents panelNc129 As RenlevoControls.PanelNC
    Friend WithEvents btnAddComment As RenlevoControls.ButtonNC
    Friend WithEvents panelNc131 As RenlevoControls.PanelNC
    Friend WithEvents btnCommentFont As RenlevoControls.ButtonNC
    Friend WithEvents textBoxComment As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents spinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents label170 As RenlevoControls.LabelNC
    Friend WithEvents spinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents label172 As RenlevoControls.LabelNC
    Friend WithEvents btnAddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents panelNc73 As RenlevoControls.PanelNC
    Friend WithEvents labelNc50 As RenlevoControls.LabelNC
    Friend WithEvents labelNc51 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents labelNc53 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents labelNc55 As RenlevoControls.LabelNC
    Friend WithEvents labelNc57 As RenlevoControls.LabelNC
    Friend WithEvents labelNc59 As RenlevoControls.LabelNC
    Friend WithEvents btnRefSym As RenlevoControls.SplitButton
    Friend WithEvents headingUnderline54 As RenlevoControls.HeadingUnderline
    Friend WithEvents label176 As RenlevoControls.LabelNC
    Friend WithEvents textBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btnGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents tabPage16Legacy As System.Windows.Forms.TabPage
    Friend WithEvents panel2 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents panel5 As RenlevoControls.PanelNC
    Friend WithEvents label179 As RenlevoControls.LabelNC
    Friend WithEvents label180 As RenlevoControls.LabelNC
    Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents label173 As RenlevoControls.LabelNC
    Friend WithEvents dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc78 As RenlevoControls.PanelNC
    Friend WithEvents panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents panelNc86 As RenlevoControls.PanelNC
    Friend WithEvents panelNc85 As RenlevoControls.PanelNC
    Friend WithEvents panelNc84 As RenlevoControls.PanelNC
    Friend WithEvents panelNc92 As RenlevoControls.PanelNC
    Friend WithEvents panel13 As RenlevoControls.PanelNC
    Friend WithEvents label202 As RenlevoControls.LabelNC
End Class
End Namespace
