' Declares the form's control fields: a tab page, several panels, check boxes, split buttons,
' plain buttons, two combo boxes and a heading underline. The fields only hold references and
' start as Nothing; nothing here creates, places or wires any control, and no field's value
' depends on another.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every field is WithEvents, so whenever one is assigned, handlers bound to it with a Handles
	''' clause are detached from the old control and attached to the new one. While a field is
	''' Nothing, none of its handlers can run.
	''' </summary>
	Friend WithEvents tabPage3 As TabPage
	Friend WithEvents tabPanel3 As PanelLabelTop
	''' <summary>
	''' These fields are Friend, so code anywhere in the same assembly can read or replace them, not
	''' only the form itself.
	''' </summary>
	Friend WithEvents checkMajorTicksRight As CheckBoxNC
	Friend WithEvents checkMajorTicksLeft As CheckBoxNC
	Friend WithEvents checkMinorTicksRight As CheckBoxNC
	Friend WithEvents checkMinorTicksLeft As CheckBoxNC
	Friend WithEvents checkTickLabelsRight As CheckBoxNC
	Friend WithEvents checkTickLabelsLeft As CheckBoxNC
	Friend WithEvents checkBottomLine As CheckBoxNC
	Friend WithEvents checkTopLine As CheckBoxNC
	Friend WithEvents checkTickLabelsBottom As CheckBoxNC
	Friend WithEvents checkTickLabelsTop As CheckBoxNC
	Friend WithEvents checkMajorTicksBottom As CheckBoxNC
	Friend WithEvents checkMajorTicksTop As CheckBoxNC
	Friend WithEvents checkTopLabel As CheckBoxNC
	Friend WithEvents panelNc19 As PanelNC
	Friend WithEvents btnLeftAxisLine As SplitButton
	Friend WithEvents btnBottomAxisLine As SplitButton
	Friend WithEvents btnLine2Vert As SplitButton
	Friend WithEvents btnLine1Vert As SplitButton
	Friend WithEvents btnGridMinorV As SplitButton
	Friend WithEvents btnGridMajorV As SplitButton
	Friend WithEvents btnLine2Hort As SplitButton
	Friend WithEvents btnLine1Hort As SplitButton
	Friend WithEvents btnGridMajorH As SplitButton
	Friend WithEvents panelNc17 As PanelNC
	Friend WithEvents btnLayoutGrpLabelUpper As ButtonNC
	Friend WithEvents btnLayoutNumLabelLower As ButtonNC
	Friend WithEvents btnTitleBottom2Shift As ButtonNC
	Friend WithEvents btnTitleTop1Shift As ButtonNC
	Friend WithEvents btnTitleBottom1Shift As ButtonNC
	Friend WithEvents btnTitleTop2Shift As ButtonNC
	Friend WithEvents btnLayoutNumTickLabelLower As ButtonNC
	Friend WithEvents btnLayoutGrpTickLabelLower As ButtonNC
	Friend WithEvents btnLegendShift As ButtonNC
	Friend WithEvents panel1 As PanelNC
	Friend WithEvents headingUnderline11 As HeadingUnderline
	Friend WithEvents btnLayoutGrpLabelLower As ButtonNC
	Friend WithEvents comboBottomLabel As ComboBoxNC
	Friend WithEvents btnBottomAxisLabelFont As ButtonNC
	Friend WithEvents btnLayoutNumLabelUpper As ButtonNC
	Friend WithEvents comboRightLabel As ComboBoxNC
	Friend WithEvents btnRightAxisLabelFont As ButtonNC
	Friend WithEvents panel3 As PanelNC
	Friend WithEvents btnRightAxisLine As SplitButton
	Friend WithEvents btnTopAxisLine As SplitButton
	Friend WithEvents panelNc34 As PanelNC
	Friend WithEvents btnLayoutNumTickLabelUpper As ButtonNC
	Friend WithEvents btnRightRefLabFont As ButtonNC
	Friend WithEvents btnLayoutGrpTickLabelUpper As ButtonNC
	Friend WithEvents btnTopRefLabFont As ButtonNC

End Class
End Namespace
