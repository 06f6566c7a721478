Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio6 As RenlevoControls.RadioButtonNC
    Friend WithEvents panelNc115 As RenlevoControls.PanelNC
    Friend WithEvents spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnGLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents panelNc120 As RenlevoControls.PanelNC
    Friend WithEvents panelNc127 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline25 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc128 As RenlevoControls.PanelNC
    Friend WithEvents textBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents labelNc38 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents labelNc43 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents labelNc44 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents btnRefLine As RenlevoControls.SplitButton
    Friend WithEvents btnAddLine As RenlevoControls.ButtonNC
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
End Class
End Namespace
