' Declares the fields for one block of controls on the ForestPlotFrm form: RenlevoControls check
' boxes, combo boxes, spin boxes, radio buttons, labels, panels and buttons, plus one standard
' CheckedListBox. The declarations create no controls, so each field holds Nothing until other
' code in the class assigns it. Every field is WithEvents, so any method of the class can handle a
' control's events through a Handles clause. Friend access lets other code in the same assembly
' reach the controls.
Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a new control to a WithEvents field such as this one unhooks its Handles-clause
    ''' handlers from the old control and hooks them to the new one, while setting the field to
    ''' Nothing only unhooks them.
    ''' </summary>
    Friend WithEvents checkBarBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents checkOrdered As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc50 As RenlevoControls.PanelNC
    Friend WithEvents checkOrderGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents labelNc63 As RenlevoControls.LabelNC
    Friend WithEvents labelNc62 As RenlevoControls.LabelNC
    Friend WithEvents comboSizePercentMin As RenlevoControls.ComboBoxNC
    Friend WithEvents comboSizePercentMax As RenlevoControls.ComboBoxNC
    Friend WithEvents checkSymbolsProportional As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc58 As RenlevoControls.PanelNC
    Friend WithEvents labelNc69 As RenlevoControls.LabelNC
    Friend WithEvents comboAverageLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc71 As RenlevoControls.LabelNC
    Friend WithEvents labelNc70 As RenlevoControls.LabelNC
    Friend WithEvents comboXAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents label104 As RenlevoControls.LabelNC
    Friend WithEvents labelNc30 As RenlevoControls.LabelNC
    Friend WithEvents checkGridBetweenX As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc154 As RenlevoControls.PanelNC
    Friend WithEvents btnGridBetweenX As RenlevoControls.SplitButton
    Friend WithEvents labelNc68 As RenlevoControls.LabelNC
    Friend WithEvents spinGapSubgroup As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc78 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents spinGapGroup As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc39 As RenlevoControls.LabelNC
    Friend WithEvents checkReferenceLine As RenlevoControls.CheckBoxNC
    Friend WithEvents radioExtendFromValue As RenlevoControls.RadioButtonNC
    Friend WithEvents radioExtendFromAxis As RenlevoControls.RadioButtonNC
    Friend WithEvents panelNc997 As RenlevoControls.PanelNC
    Friend WithEvents panelNc30 As RenlevoControls.PanelNC
    Friend WithEvents comboTLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents label225 As RenlevoControls.LabelNC
    Friend WithEvents textBoxTSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents label223 As RenlevoControls.LabelNC
    Friend WithEvents comboLegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents label204 As RenlevoControls.LabelNC
    Friend WithEvents checkShowByGroups As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' ItemCheck on a CheckedListBox fires before the item's check state changes. A handler that
    ''' reads CheckedItems there sees the old state and must use the event's NewValue instead.
    ''' </summary>
    Friend WithEvents listBoxTrendLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Because these fields are Friend, any type in the same assembly can read or replace them, and
    ''' a replacement made from outside the class still moves the Handles-clause handlers to the new
    ''' control.
    ''' </summary>
    Friend WithEvents panelNc991 As RenlevoControls.PanelNC
    Friend WithEvents btnTTitleLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnTTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc142 As RenlevoControls.PanelNC
    Friend WithEvents spinTLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColTrend As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Like every field above, this panel is Nothing until something assigns it, so touching it
    ''' before then throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents panelNc90 As RenlevoControls.PanelNC
End Class
End Namespace
