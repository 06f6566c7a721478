Imports RenlevoControls

Namespace ZENDEZO
Partial Class ViolinPlotFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods of this class bind to these controls with Handles clauses. Assigning
    ''' a new control to one of these fields unhooks those handlers from the old control and hooks
    ''' them to the new one. Handlers added with AddHandler are not moved.
    ''' </summary>
    ''' <summary>
    ''' These fields are Friend, so any code in the same assembly can reach the controls. Renaming
    ''' or removing one can break callers outside this class, not only this dialog's own code.
    ''' </summary>
    Friend WithEvents btnConnect75 As SplitButton
    Friend WithEvents btnConnect50 As SplitButton
    Friend WithEvents btnConnect25 As SplitButton
    Friend WithEvents panelDotPlotWidth As PanelNC
    Friend WithEvents labelDotPlotWidth As LabelNC
    Friend WithEvents panelBoxPlotWidth As PanelNC
    Friend WithEvents spinBoxPercentWidth As SpinBoxNC
    Friend WithEvents labelBoxPlotWidth As LabelNC
    Friend WithEvents panelErrBarPlotWidth As PanelNC
    Friend WithEvents spinErrorBarPercentWidth As SpinBoxNC
    Friend WithEvents labelErrBarPlotWidth As LabelNC
    Friend WithEvents panelPercentilePlotWidth As PanelNC
    Friend WithEvents spinPtilePercentWidth As SpinBoxNC
    Friend WithEvents labelPercentilePlotWidth As LabelNC
    Friend WithEvents panelDensityPlotWidth As PanelNC
    Friend WithEvents spinDensityPercentWidth As SpinBoxNC
    Friend WithEvents labelDensityPlotWidth As LabelNC
    Friend WithEvents spinErrorBarCrossbarPercentWidth As SpinBoxNC
    Friend WithEvents spinGapAddedPlots As SpinBoxNC
    Friend WithEvents checkOverlayAddedPlots As CheckBoxNC
    Friend WithEvents checkConnectWithinMeans As CheckBoxNC
    Friend WithEvents btnConnectWithinMeans As ButtonNC
    Friend WithEvents btnConnectMeans As SplitButton
    Friend WithEvents btnConnectBetweenMeans As ButtonNC
    Friend WithEvents checkConnectBetweenMeans As CheckBoxNC
    Friend WithEvents tabPage5Nc As TabPage
End Class
End Namespace
