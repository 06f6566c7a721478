' Declares the box plot form's controls for error bar options, connect buttons and per-plot width
' percentages as Friend fields, so code in the same assembly can reach them. WithEvents lets
' methods of this partial class attach to their events through Handles clauses; each field stays
' Nothing until a control instance is assigned.
Namespace ZENDEZO
Partial Public Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnErrorBarSymbol As RenlevoControls.ButtonNC
    Friend WithEvents checkErrorBarFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkErrorBarBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents checkErrorBar As RenlevoControls.CheckBoxNC
    Friend WithEvents checkNumSections As RenlevoControls.CheckBoxNC
    Friend WithEvents label80 As RenlevoControls.LabelNC
    Friend WithEvents label70 As RenlevoControls.LabelNC
    Friend WithEvents label84 As RenlevoControls.LabelNC
    Friend WithEvents label85 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Each split button is a separate WithEvents field, so a handler must name every one it should
    ''' react to.
    ''' </summary>
    Friend WithEvents btnConnect75 As RenlevoControls.SplitButton
    Friend WithEvents btnConnect50 As RenlevoControls.SplitButton
    Friend WithEvents btnConnect25 As RenlevoControls.SplitButton
    Friend WithEvents label98 As RenlevoControls.LabelNC
    Friend WithEvents panelDotPlotWidth As RenlevoControls.PanelNC
    Friend WithEvents labelDotPlotWidth As RenlevoControls.LabelNC
    Friend WithEvents label100 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The box, error bar and percentile width panels are each paired with a percent spin box field
    ''' of the same type.
    ''' </summary>
    Friend WithEvents panelBoxPlotWidth As RenlevoControls.PanelNC
    Friend WithEvents spinBoxPercentWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents label101 As RenlevoControls.LabelNC
    Friend WithEvents labelBoxPlotWidth As RenlevoControls.LabelNC
    Friend WithEvents panelErrBarPlotWidth As RenlevoControls.PanelNC
    Friend WithEvents spinErrorBarPercentWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents label103 As RenlevoControls.LabelNC
    Friend WithEvents labelErrBarPlotWidth As RenlevoControls.LabelNC
    Friend WithEvents panelPercentilePlotWidth As RenlevoControls.PanelNC
    Friend WithEvents spinPtilePercentWidth As RenlevoControls.SpinBoxNC
End Class
End Namespace
