Namespace ZENDEZO
Partial Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelNC123 As RenlevoControls.PanelNC
    Friend WithEvents _dropDownGLineStart As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownGLineEnd As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkShowConnectingLines As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline41 As RenlevoControls.HeadingUnderline
    Friend WithEvents _btnGLineCustomConnectingLineFormat As RenlevoControls.SplitButton
    Friend WithEvents _btnConnectingLineFormat As RenlevoControls.SplitButton
    Friend WithEvents _panelNC130 As RenlevoControls.PanelNC
    Friend WithEvents _labelNC111 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownGLineCustomEnd As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinCustomLineShiftEndY As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNC114 As RenlevoControls.LabelNC
    Friend WithEvents _spinCustomLineShiftEndX As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNC115 As RenlevoControls.LabelNC
    Friend WithEvents _checkGLineCustomEnd As RenlevoControls.CheckBoxNC
    Friend WithEvents _labelNC99 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownGLineCustomStart As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNC138 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline49 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC96 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC140 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents _headingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents _panelNC22 As RenlevoControls.PanelNC
    Friend WithEvents _radioExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents _btnValueFormat As RenlevoControls.ButtonNC
    Friend WithEvents _btnPercentFormat As RenlevoControls.ButtonNC
    Friend WithEvents _headingLine6 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine2 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents _buttonNC17 As RenlevoControls.ButtonNC
    Friend WithEvents _menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _checkCancelInteractive As RenlevoControls.CheckBoxNC
    Private WithEvents _rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents _shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Private WithEvents _shapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Private WithEvents _rectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
End Class
End Namespace
