Namespace ZENDEZO
Partial Class ContourPlotFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents legendFontButton As RenlevoControls.ButtonNC
	Friend WithEvents titleTop1FontButton As RenlevoControls.ButtonNC
	Friend WithEvents legendCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents titleTop1Check As RenlevoControls.CheckBoxNC
	Friend WithEvents titleBottom2FontButton As RenlevoControls.ButtonNC
	Friend WithEvents titleTop2FontButton As RenlevoControls.ButtonNC
	Friend WithEvents titleBottom2Combo As RenlevoControls.ComboBoxNC
	Friend WithEvents titleTop2Check As RenlevoControls.CheckBoxNC
	Friend WithEvents titleBottom1Combo As RenlevoControls.ComboBoxNC
	Friend WithEvents titleTop2Combo As RenlevoControls.ComboBoxNC
	Friend WithEvents titleBottom2Check As RenlevoControls.CheckBoxNC
	Friend WithEvents titleBottom1Check As RenlevoControls.CheckBoxNC
	Friend WithEvents titleTop1Combo As RenlevoControls.ComboBoxNC
	Friend WithEvents titleBottom1FontButton As RenlevoControls.ButtonNC
	Friend WithEvents interiorFillSplit As RenlevoControls.SplitButton
	Friend WithEvents backgroundFillSplit As RenlevoControls.SplitButton
	Friend WithEvents majorGridXCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents minorGridXCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents line1HortCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents line2VertCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents majorGridYCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents line1VertCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents minorGridYCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents line2HortCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents dataSymbolsCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents panel7Nc As RenlevoControls.PanelNC
	Friend WithEvents leftAxisLabelFontButton As RenlevoControls.ButtonNC
	Friend WithEvents leftLabelCombo As RenlevoControls.ComboBoxNC
	Friend WithEvents topAxisLabelFontButton As RenlevoControls.ButtonNC
	Friend WithEvents topLabelCombo As RenlevoControls.ComboBoxNC
	Friend WithEvents bottomLabelCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents rightLabelCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents leftLabelCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents panel50 As RenlevoControls.PanelNC
	Friend WithEvents rightLineCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents leftLineCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents topMinorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents topMajorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents leftMajorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents leftMinorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents leftRefLabFontButton As RenlevoControls.ButtonNC
	Friend WithEvents bottomRefLabFontButton As RenlevoControls.ButtonNC
	Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
	Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
	Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
	Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
	Friend WithEvents majorTicksRightCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents majorTicksLeftCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents minorTicksRightCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents minorTicksLeftCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents tickLabelsRightCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents tickLabelsLeftCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents bottomLineCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents topLineCheck As RenlevoControls.CheckBoxNC
End Class
End Namespace
