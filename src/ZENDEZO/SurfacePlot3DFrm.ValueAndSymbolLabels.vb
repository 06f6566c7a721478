' Declares control fields of the form class: spin boxes, combo boxes, buttons and check boxes from
' RenlevoControls. Each is Friend WithEvents, so code in the same assembly can reach them, and any
' method in the class with a Handles clause naming one of these fields receives that control's
' events.
Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new control to it moves the Handles-clause
    ''' handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents _glabelSymbolSizeSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _vLabelColorSourceComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents _vLabelShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents _vLabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents _sLabelColorSourceComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents _sLabelShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents _sLabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents _vLabelLengthISpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _vLabelWidthISpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _vLabelShiftIButton As RenlevoControls.ButtonNC
    Friend WithEvents _vLabelFontIButton As RenlevoControls.ButtonNC
    Friend WithEvents _vLabCustomLengthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _vLabCustomWidthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _vLabCustomLayoutCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _vLabCustomFontCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _vLabelWidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _vLabelLengthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _vLabelWidthSourceComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents _sLabelShiftIButton As RenlevoControls.ButtonNC
    Friend WithEvents _sLabelFontIButton As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Like every field here, it has no initializer, so it stays Nothing until assigned, and using
    ''' it before then throws NullReferenceException.
    ''' </summary>
    Friend WithEvents _sLabCustomLayoutCheckBox As RenlevoControls.CheckBoxNC
End Class
End Namespace
