' Declares the control fields of a partial Windows Forms class, each WithEvents so that methods
' with Handles clauses can receive its events.
Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a new control to any WithEvents field moves its Handles-bound handlers from the
    ''' old instance to the new one, and a field stays Nothing until assigned.
    ''' </summary>
    Friend WithEvents comboYGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents comboExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboExXMin As RenlevoControls.ComboBoxNC
    Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents btnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents checkBackgroundFrame As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' This button is a SplitButton, unlike the ButtonNC fields.
    ''' </summary>
    Friend WithEvents btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents btnExHide As RenlevoControls.ButtonNC
End Class
End Namespace
