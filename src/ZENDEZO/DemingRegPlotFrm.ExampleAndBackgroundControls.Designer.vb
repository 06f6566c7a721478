Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents checkExXIntsOnly As RenlevoControls.CheckBoxNC
	Friend WithEvents checkExYIntsOnly As RenlevoControls.CheckBoxNC
	Friend WithEvents spinExNumPoints As RenlevoControls.SpinBoxNC
	Friend WithEvents comboExXMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboExXMin As RenlevoControls.ComboBoxNC
	Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
	Friend WithEvents btnExNewData As RenlevoControls.ButtonNC
	Friend WithEvents checkBackgroundFrame As RenlevoControls.CheckBoxNC
	Friend WithEvents btnBackgroundFrame As RenlevoControls.SplitButton
	Friend WithEvents checkBackgroundFill As RenlevoControls.CheckBoxNC
	Friend WithEvents checkInteriorFill As RenlevoControls.CheckBoxNC
	Friend WithEvents panelPicBox As RenlevoControls.PanelNC
	Friend WithEvents checkExActualSize As RenlevoControls.CheckBoxNC
	Friend WithEvents panelCurvedExHide As RenlevoControls.PanelCurvedNC
	Friend WithEvents btnExHide As RenlevoControls.ButtonNC
	Friend WithEvents threadWorker As System.ComponentModel.BackgroundWorker
	Friend WithEvents btnDetach As RenlevoControls.ButtonNC
End Class
End Namespace
