Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents spinNumGrp1s As RenlevoControls.SpinBoxNC
    Friend WithEvents label169 As RenlevoControls.LabelNC
    Friend WithEvents panel8 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline51 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabControlNc1 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage4Alt As TabPage
    Friend WithEvents tabPage8Alt As TabPage
    Friend WithEvents panelNc111 As RenlevoControls.PanelNC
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
    Friend WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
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
    Friend WithEvents textBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents btnRefLine As RenlevoControls.SplitButton
    Friend WithEvents btnAddLine As RenlevoControls.ButtonNC
    Friend WithEvents labelNc2 As RenlevoControls.LabelNC
    Friend WithEvents labelNc3 As RenlevoControls.LabelNC
    Friend WithEvents labelNc14 As RenlevoControls.LabelNC
    Friend WithEvents labelNc47 As RenlevoControls.LabelNC
    Friend WithEvents labelNc49 As RenlevoControls.LabelNC
    Friend WithEvents labelNc46 As RenlevoControls.LabelNC
End Class
End Namespace
