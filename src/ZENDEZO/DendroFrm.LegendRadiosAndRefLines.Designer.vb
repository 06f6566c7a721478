Imports RenlevoControls

Namespace ZENDEZO
Partial Class DendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents label169 As LabelNC
    Friend WithEvents panel8 As PanelNC
    Friend WithEvents headingUnderline51 As HeadingUnderline
    Friend WithEvents tabControlNC1 As TabControlNC
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents panelNC1 As PanelNC
    Friend WithEvents panelNC111 As PanelNC
    Friend WithEvents radio_5 As RadioButtonNC
    Friend WithEvents radio_14 As RadioButtonNC
    Friend WithEvents radio_9 As RadioButtonNC
    Friend WithEvents radio4 As RadioButtonNC
    Friend WithEvents radio_18 As RadioButtonNC
    Friend WithEvents radio_13 As RadioButtonNC
    Friend WithEvents radio_8 As RadioButtonNC
    Friend WithEvents radio_21 As RadioButtonNC
    Friend WithEvents radio_20 As RadioButtonNC
    Friend WithEvents radio_19 As RadioButtonNC
    Friend WithEvents radio_3 As RadioButtonNC
    Friend WithEvents radio_2 As RadioButtonNC
    Friend WithEvents radio_1 As RadioButtonNC
    Friend WithEvents radio_17 As RadioButtonNC
    Friend WithEvents radio_16 As RadioButtonNC
    Friend WithEvents radio_15 As RadioButtonNC
    Friend WithEvents radio_12 As RadioButtonNC
    Friend WithEvents radio_11 As RadioButtonNC
    Friend WithEvents radio_10 As RadioButtonNC
    Friend WithEvents radio_7 As RadioButtonNC
    Friend WithEvents radio_6 As RadioButtonNC
    Friend WithEvents panelNC115 As PanelNC
    Friend WithEvents spin_GLabelSymbolSizeI As SpinBoxNC
    Friend WithEvents btn_GLabelFontI As ButtonNC
    Friend WithEvents panelNC120 As PanelNC
    Friend WithEvents panelNC127 As PanelNC
    Friend WithEvents headingUnderline25 As HeadingUnderline
    Friend WithEvents panelNC128 As PanelNC
    Friend WithEvents textBox_RefLineY2 As TextBoxNC
    Friend WithEvents labelNC38 As LabelNC
    Friend WithEvents textBox_RefLineX2 As TextBoxNC
    Friend WithEvents labelNC43 As LabelNC
    Friend WithEvents textBox_RefLineY1 As TextBoxNC
    Friend WithEvents labelNC44 As LabelNC
    Friend WithEvents textBox_RefLineX1 As TextBoxNC
    Friend WithEvents btn_RefLine As SplitButton
    Friend WithEvents btn_AddLine As ButtonNC
    Friend WithEvents labelNC2 As LabelNC
    Friend WithEvents labelNC3 As LabelNC
    Friend WithEvents labelNC14 As LabelNC
    Friend WithEvents labelNC47 As LabelNC
    Friend WithEvents labelNC48 As LabelNC
    Friend WithEvents labelNC49 As LabelNC
    Friend WithEvents labelNC46 As LabelNC
    Friend WithEvents panelNC129 As PanelNC
    Friend WithEvents btn_AddComment As ButtonNC

End Class
End Namespace
