Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field is WithEvents, so a method elsewhere in this class can handle its events with a
    ''' Handles clause. Assigning a new control to one of these fields unhooks those handlers from
    ''' the old control and hooks them to the new one. Setting a field to Nothing leaves the
    ''' handlers unattached. Friend access lets any code in this assembly reach these controls
    ''' directly, so renaming or removing one can break callers outside this file.
    ''' </summary>
    Friend WithEvents _panel2 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel5 As RenlevoControls.PanelNC
    Friend WithEvents _label179 As RenlevoControls.LabelNC
    Friend WithEvents _label180 As RenlevoControls.LabelNC
    Friend WithEvents _glabelSymbolSizeSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _headingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC78 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC82 As RenlevoControls.PanelNC
    Friend WithEvents _panel13 As RenlevoControls.PanelNC
    Friend WithEvents _label202 As RenlevoControls.LabelNC
    Friend WithEvents _vLabelColorSourceComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents _vLabelShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents _vLabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline60 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel16 As RenlevoControls.PanelNC
    Friend WithEvents _label208 As RenlevoControls.LabelNC
    Friend WithEvents _sLabelColorSourceComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents _sLabelShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents _sLabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline63 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC79 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC81 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC83 As RenlevoControls.PanelNC
    Friend WithEvents _vLabelLengthISpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNC93 As RenlevoControls.PanelNC
    Friend WithEvents _vLabelWidthISpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNC94 As RenlevoControls.PanelNC
    Friend WithEvents _vLabelShiftIButton As RenlevoControls.ButtonNC
    Friend WithEvents _panelNC95 As RenlevoControls.PanelNC
    Friend WithEvents _vLabelFontIButton As RenlevoControls.ButtonNC
    Friend WithEvents _label186 As RenlevoControls.LabelNC
    Friend WithEvents _vLabCustomLengthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _vLabCustomWidthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _vLabCustomLayoutCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _vLabCustomFontCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline58 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel11 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC96 As RenlevoControls.PanelNC
    Friend WithEvents _vLabelWidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _label192 As RenlevoControls.LabelNC
    Friend WithEvents _vLabelLengthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _label193 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC54 As RenlevoControls.LabelNC
    Friend WithEvents _vLabelWidthSourceComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents _headingUnderline59 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC98 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC99 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC102 As RenlevoControls.PanelNC
    Friend WithEvents _sLabelShiftIButton As RenlevoControls.ButtonNC
    Friend WithEvents _panelNC119 As RenlevoControls.PanelNC
    Friend WithEvents _sLabelFontIButton As RenlevoControls.ButtonNC
    Friend WithEvents _label205 As RenlevoControls.LabelNC
    Friend WithEvents _sLabCustomLayoutCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _sLabCustomFontCheckBox As RenlevoControls.CheckBoxNC
End Class
End Namespace
