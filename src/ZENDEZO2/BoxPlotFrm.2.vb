Namespace ZENDEZO
    Partial Public NotInheritable Class BoxPlotFrm
        Inherits Form

        ''' <summary>
        ''' WithEvents makes any Handles clause on these fields follow the field itself. Assigning a
        ''' different control unhooks those handlers from the old one and hooks them to the new one.
        ''' Setting the field to Nothing unhooks them.
        ''' </summary>
        Friend WithEvents comboSLabelColorSource As RenlevoControls.ComboBoxNC
        Friend WithEvents btnSLabelShift As RenlevoControls.ButtonNC
        Friend WithEvents btnSLabelFont As RenlevoControls.ButtonNC
        Friend WithEvents headingUnderline63 As RenlevoControls.HeadingUnderline
        ''' <summary>
        ''' Friend lets code anywhere in this assembly reach these controls. Renaming or retyping a
        ''' field can therefore break callers outside this file, not only this class.
        ''' </summary>
        Friend WithEvents panelNC79 As RenlevoControls.PanelNC
        Friend WithEvents headingUnderline58 As RenlevoControls.HeadingUnderline
        Friend WithEvents panel11 As RenlevoControls.PanelNC
        Friend WithEvents panelNC96 As RenlevoControls.PanelNC
        Friend WithEvents spinVLabelWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents label192 As RenlevoControls.LabelNC
        Friend WithEvents spinVLabelLength As RenlevoControls.SpinBoxNC
        Friend WithEvents label193 As RenlevoControls.LabelNC
        Friend WithEvents label54 As RenlevoControls.LabelNC
        Friend WithEvents comboVLabelWidthSource As RenlevoControls.ComboBoxNC
        Friend WithEvents headingUnderline59 As RenlevoControls.HeadingUnderline
        Friend WithEvents panel14 As RenlevoControls.PanelNC
        Friend WithEvents headingUnderline61 As RenlevoControls.HeadingUnderline
        ''' <summary>
        ''' Each radio button is a separate field. A Handles clause that names one of them stops
        ''' compiling if that field is renamed or removed.
        ''' </summary>
        Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
        Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
        Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
        Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
        Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
        Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
        Friend WithEvents label216 As RenlevoControls.LabelNC
        Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
        Friend WithEvents label217 As RenlevoControls.LabelNC
        Friend WithEvents panelNC134 As RenlevoControls.PanelNC
        Friend WithEvents headingUnderline65 As RenlevoControls.HeadingUnderline
        Friend WithEvents panelNC133 As RenlevoControls.PanelNC
        Friend WithEvents headingUnderline64 As RenlevoControls.HeadingUnderline
        Friend WithEvents label218 As RenlevoControls.LabelNC
        Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
        Friend WithEvents label219 As RenlevoControls.LabelNC
        Friend WithEvents label220 As RenlevoControls.LabelNC
        Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
        Friend WithEvents panelNC136 As RenlevoControls.PanelNC
        Friend WithEvents headingUnderline67 As RenlevoControls.HeadingUnderline
        Friend WithEvents spinLegendOption As RenlevoControls.SpinBoxNC
        Friend WithEvents label229 As RenlevoControls.LabelNC
        ''' <summary>
        ''' These names are referred to exactly as spelled. Designer code and any Handles clauses
        ''' must be renamed along with the field.
        ''' </summary>
        Friend WithEvents spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInBottom As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInTop As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInRight As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInLeft As RenlevoControls.SpinBoxNC
        Friend WithEvents comboLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
        Friend WithEvents label64 As RenlevoControls.LabelNC
        Friend WithEvents comboLegendUseSizeGrp As RenlevoControls.ComboBoxNC
        Friend WithEvents label41 As RenlevoControls.LabelNC
        Friend WithEvents comboLegendDispSymGrp As RenlevoControls.ComboBoxNC
        Friend WithEvents label65 As RenlevoControls.LabelNC
        Friend WithEvents checkLegendShowGroup As RenlevoControls.CheckBoxNC
        Friend WithEvents panelNC135 As RenlevoControls.PanelNC
        Friend WithEvents comboLegendDispSymRefSym As RenlevoControls.ComboBoxNC
        Friend WithEvents label66 As RenlevoControls.LabelNC
        Friend WithEvents comboLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    End Class
End Namespace
