Namespace ZENDEZO
Partial Class HistogramFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNC134 As RenlevoControls.PanelNC
    Friend WithEvents _label43 As RenlevoControls.LabelNC
    Friend WithEvents _label42 As RenlevoControls.LabelNC
    Friend WithEvents _label24 As RenlevoControls.LabelNC
    Friend WithEvents _label23 As RenlevoControls.LabelNC
    Friend WithEvents _label22 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _label203 As RenlevoControls.LabelNC
    Friend WithEvents _label174 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents _label229 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline65 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC61 As RenlevoControls.PanelNC
    Friend WithEvents _labelNC58 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _headingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label230 As RenlevoControls.LabelNC
    Friend WithEvents _tabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents _panelNC111 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC135 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC120 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents _panelNC92 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC103 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNC141 As RenlevoControls.PanelNC
    Friend WithEvents _spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNC137 As RenlevoControls.PanelNC
    Friend WithEvents _spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents _label176 As RenlevoControls.LabelNC
    Friend WithEvents _checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNC86 As RenlevoControls.PanelNC
    Friend WithEvents _btnGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _panelNC85 As RenlevoControls.PanelNC
    Friend WithEvents _btnGLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _panelNC84 As RenlevoControls.PanelNC
    Friend WithEvents _textBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents _checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline54 As RenlevoControls.HeadingUnderline
    Friend WithEvents _listBoxGroupLegend As System.Windows.Forms.CheckedListBox
End Class
End Namespace
