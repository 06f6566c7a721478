Imports RenlevoControls

Namespace ZENDEZO
Partial Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents dropDownShowLegend As ComboBoxNC
    Friend WithEvents headingUnderline8 As HeadingUnderline
    Friend WithEvents panelNc115 As PanelNC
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
    Friend WithEvents radio1 As RadioButtonNC
    Friend WithEvents radio17 As RadioButtonNC
    Friend WithEvents radio16 As RadioButtonNC
    Friend WithEvents radio15 As RadioButtonNC
    Friend WithEvents radio12 As RadioButtonNC
    Friend WithEvents radio11 As RadioButtonNC
    Friend WithEvents radio10 As RadioButtonNC
    Friend WithEvents radio7 As RadioButtonNC
    Friend WithEvents radio6 As RadioButtonNC
    Friend WithEvents radio5 As RadioButtonNC
    Private WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents lTabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc134 As PanelNC
    Friend WithEvents labelLegendSettings As LabelNC
    Friend WithEvents label42 As LabelNC
    Friend WithEvents label24 As LabelNC
    Friend WithEvents label23 As LabelNC
    Friend WithEvents label22 As LabelNC
    Friend WithEvents spinLegMargInBottom As SpinBoxNC
    Friend WithEvents spinLegMargInRight As SpinBoxNC
    Friend WithEvents spinLegMargInTop As SpinBoxNC
    Friend WithEvents spinLegMargInLeft As SpinBoxNC
    Friend WithEvents spinLegMargInBetweenColumns As SpinBoxNC
    Friend WithEvents label229 As LabelNC
    Friend WithEvents spinLegendMargSymText As SpinBoxNC
    Friend WithEvents label203 As LabelNC
    Friend WithEvents headingUnderline65 As HeadingUnderline
    Friend WithEvents panelNc61 As PanelNC
    Friend WithEvents labelNc58 As LabelNC
    Friend WithEvents dropDownNumLegendColumns As ComboBoxNC
    Friend WithEvents dropDownLegendEntryOrder As ComboBoxNC
    Friend WithEvents headingUnderline44 As HeadingUnderline
    Friend WithEvents label230 As LabelNC
    Friend WithEvents lTabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc49 As PanelNC
    Friend WithEvents panelNc135 As PanelNC
    Friend WithEvents panelNc120 As PanelNC
    Friend WithEvents btnLegendOrderDown As ButtonNC
    Friend WithEvents btnLegendOrderUp As ButtonNC
End Class
End Namespace
