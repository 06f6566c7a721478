#Region "Option Statements"

Option Explicit On
Option Strict Off

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents makes every Handles clause on these fields attach when a control is assigned to
    ''' the field. Assigning another instance moves those handlers to it, and assigning Nothing
    ''' detaches them. Friend access lets any code in this assembly reach the controls.
    ''' </summary>
    Friend WithEvents _comboSLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnSLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnSLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline63 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc79 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline58 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel11 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc96 As RenlevoControls.PanelNC
    Friend WithEvents _spinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _label192 As RenlevoControls.LabelNC
    Friend WithEvents _spinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents _label193 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc54 As RenlevoControls.LabelNC
    Friend WithEvents _comboVLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _headingUnderline59 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel14 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline61 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Each Handles clause names its field, so renaming or removing one of these fields requires
    ''' changing every clause that names it, or the build fails.
    ''' </summary>
    Friend WithEvents _radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents _label216 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents _label217 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc134 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline65 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc133 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline64 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label218 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _label219 As RenlevoControls.LabelNC
    Friend WithEvents _label220 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNc136 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline67 As RenlevoControls.HeadingUnderline
    Friend WithEvents _spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _label229 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc64 As RenlevoControls.LabelNC
    Friend WithEvents _comboLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc41 As RenlevoControls.LabelNC
    Friend WithEvents _comboLegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc65 As RenlevoControls.LabelNC
    Friend WithEvents _checkLegendShowGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc135 As RenlevoControls.PanelNC
    Friend WithEvents _comboLegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc66 As RenlevoControls.LabelNC
    Friend WithEvents _comboLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
End Class
End Namespace
