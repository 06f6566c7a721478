Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form
    Friend WithEvents spinGLabelSymbolSize As SpinBoxNC
    Friend WithEvents headingUnderline39 As HeadingUnderline
    Friend WithEvents label173 As LabelNC
    Friend WithEvents dropDownGLabelColorSource As ComboBoxNC
    Friend WithEvents panelNc75 As PanelNC
    Friend WithEvents panelNc13 As PanelNC
    Friend WithEvents checkTLabelCustomLayout As CheckBoxNC
    Friend WithEvents checkTLabelCustomFont As CheckBoxNC
    Friend WithEvents headingUnderline52 As HeadingUnderline
    Friend WithEvents panel9 As PanelNC
    Friend WithEvents label187 As LabelNC
    Friend WithEvents headingUnderline56 As HeadingUnderline
    Friend WithEvents panel10 As PanelNC
    Friend WithEvents labelNc40 As LabelNC
    Friend WithEvents dropDownTLabelWidthSource As ComboBoxNC
    Friend WithEvents label191 As LabelNC
    Friend WithEvents dropDownTLabelColorSource As ComboBoxNC
    Friend WithEvents btnTLabelShift As ButtonNC
    Friend WithEvents btnTLabelFont As ButtonNC
    Friend WithEvents headingUnderline57 As HeadingUnderline
    Friend WithEvents spinTLabelWidthI As SpinBoxNC
    Friend WithEvents btnTLabelShiftI As ButtonNC
    Friend WithEvents btnTLabelFontI As ButtonNC
    Friend WithEvents spinTLabelLengthI As SpinBoxNC
    Friend WithEvents checkTLabelCustomLength As CheckBoxNC
    Friend WithEvents checkTLabelCustomWidth As CheckBoxNC
    Friend WithEvents spinTLabelLength As SpinBoxNC
    Friend WithEvents label178 As LabelNC
    Friend WithEvents spinTLabelWidth As SpinBoxNC
    Friend WithEvents panelNc76 As PanelNC
    Friend WithEvents comboTrendLineLabel As ComboBoxNC
    Friend WithEvents label185 As LabelNC
    ''' <summary>
    ''' These tab pages use the standard Windows Forms TabPage type, not one from the imported
    ''' control library.
    ''' </summary>
    Friend WithEvents tabPage17 As TabPage
    Friend WithEvents panelNc78 As PanelNC
    Friend WithEvents tabPage18 As TabPage
    Friend WithEvents panelNc82 As PanelNC
    Friend WithEvents panelNc86 As PanelNC
    Friend WithEvents panelNc85 As PanelNC
    Friend WithEvents panelNc84 As PanelNC
    Friend WithEvents panelNc90 As PanelNC
    Friend WithEvents panelNc89 As PanelNC
    Friend WithEvents panelNc88 As PanelNC
    Friend WithEvents panelNc87 As PanelNC
    Friend WithEvents panelNc91 As PanelNC
    Friend WithEvents panelNc92 As PanelNC
    Friend WithEvents panel13 As PanelNC
    Friend WithEvents label202 As LabelNC
    Friend WithEvents dropDownVLabelColorSource As ComboBoxNC
    Friend WithEvents btnVLabelShift As ButtonNC
    Friend WithEvents btnVLabelFont As ButtonNC
    Friend WithEvents headingUnderline60 As HeadingUnderline
    Friend WithEvents panel16 As PanelNC
    Friend WithEvents label208 As LabelNC
    Friend WithEvents dropDownSLabelColorSource As ComboBoxNC
End Class
End Namespace
