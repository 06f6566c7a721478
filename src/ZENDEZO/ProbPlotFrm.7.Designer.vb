Imports RenlevoControls

Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form


    Friend WithEvents _comboXAxisMin As ComboBoxNC
    Friend WithEvents _comboYAxisMax As ComboBoxNC
    Friend WithEvents _comboYAxisMin As ComboBoxNC
    Friend WithEvents _comboXLineMax As ComboBoxNC
    Friend WithEvents _comboXLineMin As ComboBoxNC
    Friend WithEvents _comboYLineMax As ComboBoxNC
    Friend WithEvents _comboYLineMin As ComboBoxNC
    Friend WithEvents _comboYCrossesXLeft As ComboBoxNC
    Friend WithEvents _comboYCrossesXRight As ComboBoxNC
    Friend WithEvents _comboXCrossesYTop As ComboBoxNC
    Friend WithEvents _comboXCrossesYBottom As ComboBoxNC
    Friend WithEvents _comboXGrid2 As ComboBoxNC
    Friend WithEvents _comboYGrid2 As ComboBoxNC
    Friend WithEvents _comboYGrid1 As ComboBoxNC
    Friend WithEvents _comboXGrid1 As ComboBoxNC
    Friend WithEvents _labelNc23 As LabelNC
    Friend WithEvents _labelNc22 As LabelNC
    Friend WithEvents _labelNc24 As LabelNC
    Friend WithEvents _labelNc27 As LabelNC
    Friend WithEvents _labelNc25 As LabelNC
    Friend WithEvents _headingUnderline6 As HeadingUnderline
    Friend WithEvents _headingLine2 As HeadingLine
    Friend WithEvents _checkExXIntsOnly As CheckBoxNC
    Friend WithEvents _checkExYIntsOnly As CheckBoxNC
    Friend WithEvents _labelNc32 As LabelNC
    Friend WithEvents _spinExNumPoints As SpinBoxNC
    Friend WithEvents _labelNc35 As LabelNC
    Friend WithEvents _comboExXMax As ComboBoxNC
    Friend WithEvents _labelNc36 As LabelNC
    Friend WithEvents _comboExXMin As ComboBoxNC
    Friend WithEvents _labelNc52 As LabelNC
    Friend WithEvents _comboExYMax As ComboBoxNC
    Friend WithEvents _labelNc60 As LabelNC
    Friend WithEvents _comboExYMin As ComboBoxNC
    Friend WithEvents _panelNc24 As PanelNC
    Friend WithEvents _headingUnderline9 As HeadingUnderline
    Friend WithEvents _btnExNewData As ButtonNC
    Friend WithEvents _panelNc67 As PanelNC
    Friend WithEvents _headingUnderline10 As HeadingUnderline
    Friend WithEvents _checkBackgroundFrame As CheckBoxNC
    Friend WithEvents _panelNc68 As PanelNC
    Friend WithEvents _btnBackgroundFrame As SplitButton
    Friend WithEvents _panelNc70 As PanelNC
    Friend WithEvents _headingUnderline30 As HeadingUnderline
    Friend WithEvents _checkBackgroundFill As CheckBoxNC
    Friend WithEvents _panelNc80 As PanelNC
    Friend WithEvents _labelNc33 As LabelNC
    Friend WithEvents _checkInteriorFill As CheckBoxNC
    Friend WithEvents _panelNc71 As PanelNC
    Friend WithEvents _splitContainer3 As SplitContainer
    Friend WithEvents _panelBlueBorder4 As PanelBlueBorder
    Friend WithEvents _panelNc104 As PanelNC
    Friend WithEvents _picBox As PictureBoxNC
    Friend WithEvents _panelPicBox As PanelNC
End Class
End Namespace
