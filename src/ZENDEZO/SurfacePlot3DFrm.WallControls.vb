' Declares the grid check box, two tab pages and the per-wall controls as Friend WithEvents fields
' of the form, so assigning a new control to any field moves this class's Handles-clause handlers
' onto that instance.
Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents majorGridZCheckBox As RenlevoControls.CheckBoxNC
	''' <summary>
	''' These two are standard Windows Forms tab pages, while every other field here is a
	''' RenlevoControls type.
	''' </summary>
	Friend WithEvents tabPage8Plain As System.Windows.Forms.TabPage
	Friend WithEvents tabPage9Plain As System.Windows.Forms.TabPage
	''' <summary>
	''' Each wall gets the same trio in the same order: transparency spin box, fill split button,
	''' border split button.
	''' </summary>
	Friend WithEvents wallTransparencyCeilingSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents wallFillCeilingSplitButton As RenlevoControls.SplitButton
	Friend WithEvents wallBorderCeilingSplitButton As RenlevoControls.SplitButton
	Friend WithEvents wallTransparencyFloorSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents wallFillFloorSplitButton As RenlevoControls.SplitButton
	Friend WithEvents wallBorderFloorSplitButton As RenlevoControls.SplitButton
	''' <summary>
	''' Floor, ceiling, left and right each also have a check box.
	''' </summary>
	Friend WithEvents wallFloorCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents wallCeilingCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents wallTransparencyRightSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents wallFillRightSplitButton As RenlevoControls.SplitButton
	Friend WithEvents wallBorderRightSplitButton As RenlevoControls.SplitButton
	Friend WithEvents wallTransparencyLeftSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents wallFillLeftSplitButton As RenlevoControls.SplitButton
	Friend WithEvents wallBorderLeftSplitButton As RenlevoControls.SplitButton
	Friend WithEvents wallLeftCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents wallRightCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents wallTransparencyFrontSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents wallFillFrontSplitButton As RenlevoControls.SplitButton
	Friend WithEvents wallBorderFrontSplitButton As RenlevoControls.SplitButton
End Class
End Namespace
