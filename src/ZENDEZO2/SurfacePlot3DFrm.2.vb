Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' These fields are Friend, so any code in the assembly can reach them by name. Being
	''' WithEvents, reassigning one moves its Handles-clause handlers to the new instance, and
	''' renaming one breaks every Handles clause that cites it.
	''' </summary>
	Friend WithEvents minorGridZCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents majorGridZCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents tabControlNC3 As RenlevoControls.TabControlNC
	Friend WithEvents tabPage8Plain As System.Windows.Forms.TabPage
	Friend WithEvents tabPage9Plain As System.Windows.Forms.TabPage
	Friend WithEvents panelNC54 As RenlevoControls.PanelNC
	Friend WithEvents panelNC55 As RenlevoControls.PanelNC
	Friend WithEvents labelNC80 As RenlevoControls.LabelNC
	''' <summary>
	''' Every wall has the same three settings: a transparency spin box, a fill split button and a
	''' border split button. When adding a setting, add it to all five walls so none is left out.
	''' </summary>
	Friend WithEvents wallTransparencyCeilingSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents labelNC96 As RenlevoControls.LabelNC
	Friend WithEvents wallFillCeilingSplitButton As RenlevoControls.SplitButton
	Friend WithEvents labelNC97 As RenlevoControls.LabelNC
	Friend WithEvents wallBorderCeilingSplitButton As RenlevoControls.SplitButton
	Friend WithEvents labelNC98 As RenlevoControls.LabelNC
	Friend WithEvents panelNC56 As RenlevoControls.PanelNC
	Friend WithEvents labelNC99 As RenlevoControls.LabelNC
	Friend WithEvents wallTransparencyFloorSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents labelNC100 As RenlevoControls.LabelNC
	Friend WithEvents wallFillFloorSplitButton As RenlevoControls.SplitButton
	Friend WithEvents labelNC101 As RenlevoControls.LabelNC
	Friend WithEvents wallBorderFloorSplitButton As RenlevoControls.SplitButton
	Friend WithEvents labelNC102 As RenlevoControls.LabelNC
	Friend WithEvents headingUnderline67 As RenlevoControls.HeadingUnderline
	''' <summary>
	''' Each wall also has its own show check box. The floor and ceiling check boxes are declared
	''' together here, as are left and right below.
	''' </summary>
	Friend WithEvents wallFloorCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents wallCeilingCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents panelNC51 As RenlevoControls.PanelNC
	Friend WithEvents panelNC52 As RenlevoControls.PanelNC
	Friend WithEvents labelNC88 As RenlevoControls.LabelNC
	Friend WithEvents wallTransparencyRightSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents labelNC89 As RenlevoControls.LabelNC
	Friend WithEvents wallFillRightSplitButton As RenlevoControls.SplitButton
	Friend WithEvents labelNC90 As RenlevoControls.LabelNC
	Friend WithEvents wallBorderRightSplitButton As RenlevoControls.SplitButton
	Friend WithEvents labelNC91 As RenlevoControls.LabelNC
	Friend WithEvents panelNC53 As RenlevoControls.PanelNC
	Friend WithEvents labelNC92 As RenlevoControls.LabelNC
	Friend WithEvents wallTransparencyLeftSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents labelNC93 As RenlevoControls.LabelNC
	Friend WithEvents wallFillLeftSplitButton As RenlevoControls.SplitButton
	Friend WithEvents labelNC94 As RenlevoControls.LabelNC
	Friend WithEvents wallBorderLeftSplitButton As RenlevoControls.SplitButton
	Friend WithEvents labelNC95 As RenlevoControls.LabelNC
	Friend WithEvents headingUnderline66 As RenlevoControls.HeadingUnderline
	Friend WithEvents wallLeftCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents wallRightCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents panelNC36 As RenlevoControls.PanelNC
	Friend WithEvents panelNC38 As RenlevoControls.PanelNC
	Friend WithEvents labelNC84 As RenlevoControls.LabelNC
	Friend WithEvents wallTransparencyFrontSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents labelNC85 As RenlevoControls.LabelNC
	Friend WithEvents wallFillFrontSplitButton As RenlevoControls.SplitButton
	Friend WithEvents labelNC86 As RenlevoControls.LabelNC
	Friend WithEvents wallBorderFrontSplitButton As RenlevoControls.SplitButton
	Friend WithEvents labelNC87 As RenlevoControls.LabelNC
	Friend WithEvents panelNC50 As RenlevoControls.PanelNC
End Class
End Namespace
