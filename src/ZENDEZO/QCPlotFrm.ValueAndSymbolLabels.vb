' Declares the controls of the partial QCPlotFrm form as Friend WithEvents fields: RenlevoControls
' buttons, spin boxes, check boxes, a combo box, text boxes and radio buttons for value and symbol
' labels and the legend. No field is assigned here, so each one stays Nothing until it is set.
' Because they are WithEvents, any method with a Handles clause on a field is attached when that
' field is assigned and detached from the instance it held before.
Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend access lets other code in the same assembly read or replace these controls directly,
    ''' not only this form.
    ''' </summary>
    Friend WithEvents btnSLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnSLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents spinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents textBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
End Class
End Namespace
