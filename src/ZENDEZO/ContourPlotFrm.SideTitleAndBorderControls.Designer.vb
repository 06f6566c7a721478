Namespace ZENDEZO
Partial Class ContourPlotFrm
	Inherits System.Windows.Forms.Form

    Friend WithEvents bottomMinorTickButton As RenlevoControls.ButtonNC
    Friend WithEvents bottomMajorTickButton As RenlevoControls.ButtonNC
    Friend WithEvents titleRight2ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents titleRight2Combo As RenlevoControls.ComboBoxNC
    Friend WithEvents titleRight2FontButton As RenlevoControls.ButtonNC
    Friend WithEvents titleRight1ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents titleRight1Combo As RenlevoControls.ComboBoxNC
    Friend WithEvents titleRight1FontButton As RenlevoControls.ButtonNC
    Friend WithEvents titleRight1Check As RenlevoControls.CheckBoxNC
    Friend WithEvents titleRight2Check As RenlevoControls.CheckBoxNC
    Friend WithEvents titleLeft2ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents titleLeft2Combo As RenlevoControls.ComboBoxNC
    Friend WithEvents titleLeft2FontButton As RenlevoControls.ButtonNC
    Friend WithEvents titleLeft1ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents titleLeft1Combo As RenlevoControls.ComboBoxNC
    Friend WithEvents titleLeft1FontButton As RenlevoControls.ButtonNC
    Friend WithEvents titleLeft1Check As RenlevoControls.CheckBoxNC
    Friend WithEvents titleLeft2Check As RenlevoControls.CheckBoxNC
    Friend WithEvents panel12Nc As RenlevoControls.PanelNC
    Friend WithEvents spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents panel40Nc As RenlevoControls.PanelNC
    Friend WithEvents panel10Nc As RenlevoControls.PanelNC
    Friend WithEvents panel37Nc As RenlevoControls.PanelNC
    Friend WithEvents panel32Nc As RenlevoControls.PanelNC
    Friend WithEvents panel31Nc As RenlevoControls.PanelNC
    Friend WithEvents panel28Nc As RenlevoControls.PanelNC
    Friend WithEvents panel15Nc As RenlevoControls.PanelNC
    Friend WithEvents panel8Nc As RenlevoControls.PanelNC
    Friend WithEvents panel39Nc As RenlevoControls.PanelNC
    Friend WithEvents panel38Nc As RenlevoControls.PanelNC
    Friend WithEvents panel47Nc As RenlevoControls.PanelNC
    Friend WithEvents panel46Nc As RenlevoControls.PanelNC
    Friend WithEvents panel61Nc As RenlevoControls.PanelNC
    Friend WithEvents panel62Nc As RenlevoControls.PanelNC
    Friend WithEvents panel65Nc As RenlevoControls.PanelNC

End Class
End Namespace
