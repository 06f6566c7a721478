Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

#Region " Control Variables "
    Friend WithEvents _labelNc73 As RenlevoControls.LabelNC
    Friend WithEvents _btnDataBarsFront As RenlevoControls.ButtonNC
    Friend WithEvents _btnDataBarsBack As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc76 As RenlevoControls.LabelNC
    Friend WithEvents _checkDataBarsFront As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataBarsBack As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnDataRefLinesFront As RenlevoControls.ButtonNC
    Friend WithEvents _btnDataRefLinesBack As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc75 As RenlevoControls.LabelNC
    Friend WithEvents _checkDataLinesFront As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataLinesBack As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnZMeanFill As RenlevoControls.ButtonNC
    Friend WithEvents _btnYMeanFill As RenlevoControls.ButtonNC
    Friend WithEvents _btnXMeanFill As RenlevoControls.ButtonNC
    Friend WithEvents _checkYMeanFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkXMeanFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkZMeanFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc6 As RenlevoControls.PanelNC
    Friend WithEvents _btnZFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnNumberMinorTicksZ As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkZFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc12 As RenlevoControls.PanelNC
    Friend WithEvents _btnZFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnNumberMajorTicksZ As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc14 As RenlevoControls.PanelNC
    Friend WithEvents _btnZFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents _btnZFrontRefLabel As RenlevoControls.ButtonNC
    Friend WithEvents _btnZFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _checkZFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkZFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc26 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkZFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc32 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc9 As RenlevoControls.LabelNC
    Friend WithEvents _btnZFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _comboZFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc37 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc39 As RenlevoControls.PanelNC
    Friend WithEvents _btnZFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _comboZFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnZFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _checkZFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc42 As RenlevoControls.PanelNC
    Friend WithEvents _dropDownScaleZ As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc44 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc11 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownLogBaseZ As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLogFormatZ As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc16 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc20 As RenlevoControls.LabelNC
#End Region

End Class
End Namespace
