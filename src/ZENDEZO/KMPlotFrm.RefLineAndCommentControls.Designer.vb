Namespace ZENDEZO
Partial Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabPage9Alt As System.Windows.Forms.TabPage
    Friend WithEvents radio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio21 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio6 As RenlevoControls.RadioButtonNC
    Friend WithEvents panelNc115 As RenlevoControls.PanelNC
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
End Class
End Namespace
