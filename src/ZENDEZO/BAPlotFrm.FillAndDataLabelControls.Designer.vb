Namespace ZENDEZO
Partial NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkConnectFill As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownFillToLoess As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToConnect As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToPoly As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToLinReg As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToMedSmooth As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToSpline As RenlevoControls.ComboBoxNC
    Friend WithEvents spinLoessPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents label18 As Label
    Friend WithEvents spinSplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNc168 As RenlevoControls.PanelNC
    Friend WithEvents panelNc180 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelRefLineSingle As RenlevoControls.PanelNC
    Friend WithEvents btnLine45 As RenlevoControls.SplitButton
    Friend WithEvents headingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkLine45 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc116 As RenlevoControls.PanelNC
    Friend WithEvents dropDownLine45Fill As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLine45Fill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLine45Fill As RenlevoControls.SplitButton
    Friend WithEvents spinLine45FillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc69 As RenlevoControls.LabelNC
    Friend WithEvents panelNc124 As RenlevoControls.PanelNC
    Friend WithEvents panelNc125 As RenlevoControls.PanelNC
    Friend WithEvents labelNc70 As RenlevoControls.LabelNC
    Friend WithEvents dropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline41 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkDataLabelSizeOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLabelColorOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents buttonNc1 As RenlevoControls.ButtonNC
    Private WithEvents menuHelp As ToolStripMenuItem
    Private WithEvents menuHelpPlot As ToolStripMenuItem
    Friend WithEvents menuHelpCommonComponents As ToolStripMenuItem
    Friend WithEvents checkCancelInteractive As RenlevoControls.CheckBoxNC
    Private WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents panelNc122 As RenlevoControls.PanelNC
    Friend WithEvents btnUpperCiLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnDiffLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnUpperLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnLowerCiLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnLowerLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnDiffCiLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnLowerCiFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnDiffCiFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnUpperCiFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents checkUpperCiFill As RenlevoControls.CheckBoxNC
End Class
End Namespace
