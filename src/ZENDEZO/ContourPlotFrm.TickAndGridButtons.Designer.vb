Namespace ZENDEZO
Partial Class ContourPlotFrm
     Inherits System.Windows.Forms.Form

    Friend WithEvents tickLabelsBottomCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents tickLabelsTopCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents majorTicksBottomCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents majorTicksTopCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents minorTicksBottomCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents minorTicksTopCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents topLabelCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents panel19Nc As RenlevoControls.PanelNC
    Friend WithEvents leftAxisLineSplit As RenlevoControls.SplitButton
    Friend WithEvents bottomAxisLineSplit As RenlevoControls.SplitButton
    Friend WithEvents line2VertSplit As RenlevoControls.SplitButton
    Friend WithEvents line1VertSplit As RenlevoControls.SplitButton
    Friend WithEvents gridMinorVSplit As RenlevoControls.SplitButton
    Friend WithEvents gridMajorVSplit As RenlevoControls.SplitButton
    Friend WithEvents line2HortSplit As RenlevoControls.SplitButton
    Friend WithEvents line1HortSplit As RenlevoControls.SplitButton
    Friend WithEvents gridMinorHSplit As RenlevoControls.SplitButton
    Friend WithEvents gridMajorHSplit As RenlevoControls.SplitButton
    Friend WithEvents panel27Nc As RenlevoControls.PanelNC
    Friend WithEvents panel17Nc As RenlevoControls.PanelNC
    Friend WithEvents topLabelShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents leftLabelShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents titleBottom2ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents titleTop1ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents titleBottom1ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents titleTop2ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents leftRefLabShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents bottomRefLabShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents legendShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents panel1Nc As RenlevoControls.PanelNC
    Friend WithEvents panel9Nc As RenlevoControls.PanelNC
    Friend WithEvents bottomLabelShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents bottomLabelCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents bottomAxisLabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents panel11Nc As RenlevoControls.PanelNC
    Friend WithEvents rightLabelShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents rightLabelCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents rightAxisLabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents panel3Nc As RenlevoControls.PanelNC
    Friend WithEvents rightAxisLineSplit As RenlevoControls.SplitButton
    Friend WithEvents topAxisLineSplit As RenlevoControls.SplitButton
    Friend WithEvents panel34Nc As RenlevoControls.PanelNC
    Friend WithEvents rightRefLabShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents rightRefLabFontButton As RenlevoControls.ButtonNC
    Friend WithEvents panel35Nc As RenlevoControls.PanelNC
    Friend WithEvents topRefLabShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents topRefLabFontButton As RenlevoControls.ButtonNC
    Friend WithEvents rightMinorTickButton As RenlevoControls.ButtonNC
    Friend WithEvents rightMajorTickButton As RenlevoControls.ButtonNC
End Class
End Namespace
