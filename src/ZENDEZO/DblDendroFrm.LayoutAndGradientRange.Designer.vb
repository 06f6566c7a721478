Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents radioLayout7 As RenlevoControls.RadioButtonNC

    Friend WithEvents radioLayout2 As RenlevoControls.RadioButtonNC

    Friend WithEvents radioLayout3 As RenlevoControls.RadioButtonNC

    Friend WithEvents panelLayout7 As RenlevoControls.PanelNC

    Private WithEvents shapeContainer6 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    Friend WithEvents panelLayout3 As RenlevoControls.PanelNC

    Private WithEvents shapeContainer7 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    Friend WithEvents panelLayout2 As RenlevoControls.PanelNC

    Private WithEvents shapeContainer8 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    Friend WithEvents panelLayout5 As RenlevoControls.PanelNC

    Private WithEvents shapeContainer9 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    Friend WithEvents radioLayout5 As RenlevoControls.RadioButtonNC

    Friend WithEvents panelLayout6 As RenlevoControls.PanelNC

    Private WithEvents shapeContainer5 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    Friend WithEvents radioLayout0 As RenlevoControls.RadioButtonNC

    Friend WithEvents radioLayout4 As RenlevoControls.RadioButtonNC

    Friend WithEvents panelLayout1 As RenlevoControls.PanelNC

    Private WithEvents shapeContainer4 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    Friend WithEvents panelLayout0 As RenlevoControls.PanelNC

    Private WithEvents shapeContainer3 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    Friend WithEvents radioLayout1 As RenlevoControls.RadioButtonNC

    Friend WithEvents panelLayout4 As RenlevoControls.PanelNC

    Private WithEvents shapeContainer10 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    Friend WithEvents panelNc52 As RenlevoControls.PanelNC

    Friend WithEvents textBoxGradientRangeCustomMax As RenlevoControls.TextBoxNC

    Friend WithEvents labelNc35 As RenlevoControls.LabelNC

    Friend WithEvents textBoxGradientRangeCustomMin As RenlevoControls.TextBoxNC

    Friend WithEvents labelNc80 As RenlevoControls.LabelNC

    Friend WithEvents radioGradientRangeCustom As RenlevoControls.RadioButtonNC

    Friend WithEvents labelNc74 As RenlevoControls.LabelNC

    Friend WithEvents radioGradientRangeMinMax As RenlevoControls.RadioButtonNC

    Friend WithEvents radioGradientRangeAuto As RenlevoControls.RadioButtonNC

    Friend WithEvents spinGradientResolution As RenlevoControls.SpinBoxNC

    Friend WithEvents labelNc71 As RenlevoControls.LabelNC

    Friend WithEvents panelNc56 As RenlevoControls.PanelNC

    Friend WithEvents headingUnderline7 As RenlevoControls.HeadingUnderline

    Friend WithEvents panelNc55 As RenlevoControls.PanelNC

    Friend WithEvents headingUnderline3 As RenlevoControls.HeadingUnderline

    Friend WithEvents checkTrunkRows As RenlevoControls.CheckBoxNC

    Friend WithEvents checkTrunkVars As RenlevoControls.CheckBoxNC

    Friend WithEvents headingUnderline40 As RenlevoControls.HeadingUnderline

    Friend WithEvents labelNc63 As RenlevoControls.LabelNC

    Friend WithEvents labelNc37 As RenlevoControls.LabelNC

    Friend WithEvents labelNc28 As RenlevoControls.LabelNC

    Friend WithEvents labelNc36 As RenlevoControls.LabelNC

    Friend WithEvents headingLine1 As RenlevoControls.HeadingLine

    Friend WithEvents btnMissingValueFill As RenlevoControls.SplitButton

    Friend WithEvents labelNc32 As RenlevoControls.LabelNC

    Friend WithEvents spinMissingValueTransparency As RenlevoControls.SpinBoxNC

    Friend WithEvents labelNc68 As RenlevoControls.LabelNC

    Friend WithEvents spinMaxVariableClusters As RenlevoControls.SpinBoxNC

End Class
End Namespace
