' Declares, in one part of the partial form class, the WithEvents control fields for grid choices,
' example-data settings, background frame and fill options and a hide button, so Handles clauses
' in the class can bind to their events.
Imports RenlevoControls

Namespace ZENDEZO
Partial Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend makes each field reachable from any code in the same assembly, not only this form.
    ''' </summary>
    Friend WithEvents comboYGrid1 As ComboBoxNC
    Friend WithEvents comboXGrid1 As ComboBoxNC
    Friend WithEvents checkExXIntsOnly As CheckBoxNC
    Friend WithEvents checkExYIntsOnly As CheckBoxNC
    Friend WithEvents spinExNumPoints As SpinBoxNC
    Friend WithEvents comboExXMax As ComboBoxNC
    Friend WithEvents comboExXMin As ComboBoxNC
    Friend WithEvents comboExYMax As ComboBoxNC
    Friend WithEvents comboExYMin As ComboBoxNC
    ''' <summary>
    ''' Each field stays Nothing until a control is assigned to it, and no Handles-bound handler
    ''' fires before then.
    ''' </summary>
    Friend WithEvents btnExNewData As ButtonNC
    Friend WithEvents checkBackgroundFrame As CheckBoxNC
    Friend WithEvents btnBackgroundFrame As SplitButton
    Friend WithEvents checkBackgroundFill As CheckBoxNC
    Friend WithEvents checkInteriorFill As CheckBoxNC
    Friend WithEvents panelPicBox As PanelNC
    Friend WithEvents checkExActualSize As CheckBoxNC
    Friend WithEvents panelCurvedExHide As PanelCurvedNC
    Friend WithEvents btnExHide As ButtonNC
End Class
End Namespace
