Option Strict Off
Option Explicit On

Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents makes any handler declared with a Handles clause follow its field. Assigning a
    ''' different control to one of these fields moves those handlers to the new control, and
    ''' setting it to Nothing detaches them. Friend access lets code anywhere in the assembly reach
    ''' each control, not just this form, so renaming or removing a field can break code outside
    ''' this class.
    ''' </summary>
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
    Friend WithEvents btnSLabelShift As ButtonNC
    Friend WithEvents btnSLabelFont As ButtonNC
    Friend WithEvents headingUnderline63 As HeadingUnderline
    Friend WithEvents panelNc79 As PanelNC
    Friend WithEvents panelNc81 As PanelNC
    Friend WithEvents panelNc83 As PanelNC
    Friend WithEvents spinVLabelLengthI As SpinBoxNC
    Friend WithEvents panelNc93 As PanelNC
    Friend WithEvents spinVLabelWidthI As SpinBoxNC
    Friend WithEvents panelNc94 As PanelNC
    Friend WithEvents btnVLabelShiftI As ButtonNC
    Friend WithEvents panelNc95 As PanelNC
    Friend WithEvents btnVLabelFontI As ButtonNC
    Friend WithEvents label186 As LabelNC
    Friend WithEvents checkVLabCustomLength As CheckBoxNC
    Friend WithEvents checkVLabCustomWidth As CheckBoxNC
    Friend WithEvents checkVLabCustomLayout As CheckBoxNC
    Friend WithEvents checkVLabCustomFont As CheckBoxNC
    Friend WithEvents headingUnderline58 As HeadingUnderline
    Friend WithEvents panel11 As PanelNC
    Friend WithEvents panelNc96 As PanelNC
    Friend WithEvents spinVLabelWidth As SpinBoxNC
    Friend WithEvents label192 As LabelNC
    Friend WithEvents spinVLabelLength As SpinBoxNC
    Friend WithEvents label193 As LabelNC
    Friend WithEvents labelNc54 As LabelNC
    Friend WithEvents dropDownVLabelWidthSource As ComboBoxNC
    Friend WithEvents headingUnderline59 As HeadingUnderline
    Friend WithEvents panelNc98 As PanelNC
    Friend WithEvents panelNc99 As PanelNC
    Friend WithEvents panelNc102 As PanelNC
    Friend WithEvents btnSLabelShiftI As ButtonNC
    Friend WithEvents panelSLabelButtons As PanelNC
    Friend WithEvents btnSLabelFontI As ButtonNC
    Friend WithEvents label205 As LabelNC
    Friend WithEvents checkSLabCustomLayout As CheckBoxNC
    Friend WithEvents checkSLabCustomFont As CheckBoxNC
    Friend WithEvents headingUnderline62 As HeadingUnderline
    Friend WithEvents panel14 As PanelNC
    Friend WithEvents headingUnderline61 As HeadingUnderline
    Friend WithEvents textBoxValueLineLabel As TextBoxNC

End Class
End Namespace
