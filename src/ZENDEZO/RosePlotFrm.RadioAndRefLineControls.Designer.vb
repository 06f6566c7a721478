Namespace ZENDEZO
Partial Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsm2Item10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents label167 As RenlevoControls.LabelNC
    Friend WithEvents panel7 As RenlevoControls.PanelNC
    Friend WithEvents spinExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents label169 As RenlevoControls.LabelNC
    Friend WithEvents panel8 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline51 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabControlNc1 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc1 As RenlevoControls.PanelNC
    Friend WithEvents panelNc111 As RenlevoControls.PanelNC
    Friend WithEvents radioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton14 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton18 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton13 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton8 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton21 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton20 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton19 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton17 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton16 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton15 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton12 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton11 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton10 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton6 As RenlevoControls.RadioButtonNC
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
    Friend WithEvents labelNc43 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents labelNc44 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents btnRefLine As RenlevoControls.SplitButton
    Friend WithEvents btnAddLine As RenlevoControls.ButtonNC
End Class
End Namespace
