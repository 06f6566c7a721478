Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits Form

    Friend WithEvents tsmItem9 As ToolStripMenuItem
    Friend WithEvents tsmItem10 As ToolStripMenuItem
    Friend WithEvents tsmItem11 As ToolStripMenuItem
    Friend WithEvents spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents spinExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents legendTabControl As RenlevoControls.TabControlNC
    Friend WithEvents tabPage4b As TabPage
    Friend WithEvents tabPage8b As TabPage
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
    Friend WithEvents spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnGLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents textBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents btnRefLine As RenlevoControls.SplitButton
End Class
End Namespace
