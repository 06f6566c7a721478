Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents HeadingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine9 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine8 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine6 As RenlevoControls.HeadingLine
    Friend WithEvents PanelSymbols As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelDistribution As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline31 As RenlevoControls.HeadingUnderline
    Friend WithEvents SpinAlphaPL As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC74 As RenlevoControls.LabelNC
    Friend WithEvents Label8 As Label
    Friend WithEvents SpinNumCalc As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDownRegLineType As RenlevoControls.ComboBoxNC
    Friend WithEvents MenuHelpCommonComponents As ToolStripMenuItem
    Friend WithEvents CheckCancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
    Friend WithEvents DropDownScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC29 As RenlevoControls.PanelNC
    Friend WithEvents Label47 As RenlevoControls.LabelNC
    Friend WithEvents DropDownLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents Label51 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC19 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline18 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelDataLabels As RenlevoControls.PanelNC
    Friend WithEvents PanelNC125 As RenlevoControls.PanelNC
    Friend WithEvents CheckDataLabelSizeOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckDataLabelColorOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC70 As RenlevoControls.LabelNC
    Friend WithEvents DropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents BtnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents CheckDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline41 As RenlevoControls.HeadingUnderline
    Private WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents PanelPositionShift As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline16 As RenlevoControls.HeadingUnderline
End Class
End Namespace
