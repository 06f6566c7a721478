Imports RenlevoControls

Namespace ZENDEZO
Partial Class ViolinPlotFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods of this class bind to these controls with Handles clauses. Assigning
    ''' a new control to one of these fields unhooks those handlers from the old control and hooks
    ''' them to the new one. Handlers added with AddHandler are not moved.
    ''' </summary>
    Friend WithEvents panelNc116 As PanelNC
    ''' <summary>
    ''' These fields are Friend, so any code in the same assembly can reach the controls. Renaming
    ''' or removing one can break callers outside this class, not only this dialog's own code.
    ''' </summary>
    Friend WithEvents headingLine8 As HeadingLine
    Friend WithEvents labelNc80 As LabelNC
    Friend WithEvents labelNc70 As LabelNC
    Friend WithEvents panelNc1992 As PanelNC
    Friend WithEvents labelNc84 As LabelNC
    Friend WithEvents labelNc85 As LabelNC
    Friend WithEvents headingLine14 As HeadingLine
    Friend WithEvents headingLine13 As HeadingLine
    Friend WithEvents headingLine15 As HeadingLine
    Friend WithEvents headingLine10 As HeadingLine
    Friend WithEvents btnConnect75 As SplitButton
    Friend WithEvents btnConnect50 As SplitButton
    Friend WithEvents btnConnect25 As SplitButton
    Friend WithEvents panelNc12 As PanelNC
    Friend WithEvents headingUnderline48 As HeadingUnderline
    Friend WithEvents panelNc13 As PanelNC
    Friend WithEvents headingUnderline49 As HeadingUnderline
    Friend WithEvents labelNc98 As LabelNC
    Friend WithEvents panelDotPlotWidth As PanelNC
    Friend WithEvents labelDotPlotWidth As LabelNC
    Friend WithEvents labelNc100 As LabelNC
    Friend WithEvents panelBoxPlotWidth As PanelNC
    Friend WithEvents spinBoxPercentWidth As SpinBoxNC
    Friend WithEvents labelNc101 As LabelNC
    Friend WithEvents labelBoxPlotWidth As LabelNC
    Friend WithEvents panelNc33 As PanelNC
    Friend WithEvents headingUnderline50 As HeadingUnderline
    Friend WithEvents panelErrBarPlotWidth As PanelNC
    Friend WithEvents spinErrorBarPercentWidth As SpinBoxNC
    Friend WithEvents labelNc103 As LabelNC
    Friend WithEvents labelErrBarPlotWidth As LabelNC
    Friend WithEvents panelPercentilePlotWidth As PanelNC
    Friend WithEvents spinPtilePercentWidth As SpinBoxNC
    Friend WithEvents labelPercentilePlotWidth As LabelNC
    Friend WithEvents panelDensityPlotWidth As PanelNC
    Friend WithEvents spinDensityPercentWidth As SpinBoxNC
    Friend WithEvents labelNc107 As LabelNC
    Friend WithEvents labelDensityPlotWidth As LabelNC
    Friend WithEvents labelNc109 As LabelNC
    Friend WithEvents labelNc88 As LabelNC
    Friend WithEvents spinErrorBarCrossbarPercentWidth As SpinBoxNC
    Friend WithEvents panelNc117 As PanelNC
    Friend WithEvents spinGapAddedPlots As SpinBoxNC
    Friend WithEvents labelNc77 As LabelNC
    Friend WithEvents labelNc110 As LabelNC
    Friend WithEvents checkOverlayAddedPlots As CheckBoxNC
    Friend WithEvents checkConnectWithinMeans As CheckBoxNC
    Friend WithEvents btnConnectWithinMeans As ButtonNC
    Friend WithEvents btnConnectMeans As SplitButton
    Friend WithEvents btnConnectBetweenMeans As ButtonNC
    Friend WithEvents checkConnectBetweenMeans As CheckBoxNC
    Friend WithEvents tabPage5Nc As TabPage
    Friend WithEvents panelNc132 As PanelNC
    Friend WithEvents panelNc138 As PanelNC
End Class
End Namespace
