Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

#Region " Control Variables "
    Friend WithEvents _btnDataBarsFront As RenlevoControls.ButtonNC
    Friend WithEvents _btnDataBarsBack As RenlevoControls.ButtonNC
    Friend WithEvents _checkDataBarsFront As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataBarsBack As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnDataRefLinesFront As RenlevoControls.ButtonNC
    Friend WithEvents _btnDataRefLinesBack As RenlevoControls.ButtonNC
    Friend WithEvents _checkDataLinesFront As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataLinesBack As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnZMeanFill As RenlevoControls.ButtonNC
    Friend WithEvents _btnYMeanFill As RenlevoControls.ButtonNC
    Friend WithEvents _btnXMeanFill As RenlevoControls.ButtonNC
    Friend WithEvents _checkYMeanFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkXMeanFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkZMeanFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnZFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnNumberMinorTicksZ As RenlevoControls.ButtonNC
    Friend WithEvents _checkZFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnZFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnNumberMajorTicksZ As RenlevoControls.ButtonNC
    Friend WithEvents _btnZFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents _btnZFrontRefLabel As RenlevoControls.ButtonNC
    Friend WithEvents _btnZFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _checkZFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkZFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkZFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnZFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _comboZFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnZFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _comboZFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnZFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _checkZFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _dropDownScaleZ As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLogBaseZ As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLogFormatZ As RenlevoControls.ComboBoxNC
#End Region

End Class
End Namespace
