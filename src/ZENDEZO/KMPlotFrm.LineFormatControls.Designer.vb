Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelLegendLineSym As RenlevoControls.PanelNC
    Friend WithEvents btnLeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnRightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnTopRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnXRefValsLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnYRefValsLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents dropDownLegendLineSymSizeSource As RenlevoControls.ComboBoxNC
    Friend WithEvents panelAuxLine As RenlevoControls.PanelNC
    Friend WithEvents btnAuxLineFillFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnAuxCLLineFillFormat As RenlevoControls.ButtonNC
    Friend WithEvents checkAuxLineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnAuxCLLineFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnAuxLineFormat As RenlevoControls.ButtonNC
    Friend WithEvents checkAuxCLLineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkAuxLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkAuxCLLine As RenlevoControls.CheckBoxNC
    Friend WithEvents panelAuxCL As RenlevoControls.PanelNC
    Friend WithEvents panelMainCL As RenlevoControls.PanelNC
    Friend WithEvents panelRefLineSingle As RenlevoControls.PanelNC
    Friend WithEvents btnRefLineSingle As RenlevoControls.SplitButton
    Friend WithEvents checkRefLineSingle As RenlevoControls.CheckBoxNC
    Friend WithEvents panelCensorSyms As RenlevoControls.PanelNC
    Friend WithEvents panelDataSyms As RenlevoControls.PanelNC
    Friend WithEvents dropDownMainLineFillDirection As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownAuxLineFillDirection As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataSymbol1G As RenlevoControls.SplitButton
    Friend WithEvents checkDataSymbol1G As RenlevoControls.CheckBoxNC
    Friend WithEvents panelMainLine1G As RenlevoControls.PanelNC
    Friend WithEvents btnMainLineFillFormat1G As RenlevoControls.SplitButton
    Friend WithEvents btnMainLineFormat1G As RenlevoControls.SplitButton
    Friend WithEvents dropDownMainLineFillDirection1G As RenlevoControls.ComboBoxNC
    Friend WithEvents panelMainCL1G As RenlevoControls.PanelNC
    Friend WithEvents btnMainClLineFillFormat1G As RenlevoControls.SplitButton
    Friend WithEvents btnMainClLineFormat1G As RenlevoControls.SplitButton
    Friend WithEvents checkMainCLLine1G As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMainCLLineFill1G As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMainLineFill1G As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMainLine1G As RenlevoControls.CheckBoxNC
    Friend WithEvents panelSymbols1G As RenlevoControls.PanelNC
    Friend WithEvents spinMainLineFillTransparency1G As RenlevoControls.SpinBoxNC
End Class
End Namespace
