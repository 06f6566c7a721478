Namespace ZENDEZO
Partial Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelNC56 As RenlevoControls.PanelNC
    Friend WithEvents _buttonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents _comboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _buttonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents _checkBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC57 As RenlevoControls.PanelNC
    Friend WithEvents _labelNC54 As RenlevoControls.LabelNC
    Friend WithEvents _comboBoxNC3 As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNC63 As RenlevoControls.LabelNC
    Friend WithEvents _spinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents _labelNC66 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC58 As RenlevoControls.PanelNC
    Friend WithEvents _radioButtonNC1 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC2 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC3 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC4 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC5 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC6 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC7 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC8 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC9 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC10 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC11 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC12 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC13 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC14 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC15 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC16 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC17 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC18 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC19 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC20 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC21 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC22 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC23 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC24 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioButtonNC25 As RenlevoControls.RadioButtonNC
    Friend WithEvents _spinBoxNC3 As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNC67 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC69 As RenlevoControls.LabelNC
    Friend WithEvents _spinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNC70 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC71 As RenlevoControls.LabelNC
    Friend WithEvents _spinBoxNC5 As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBoxNC6 As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBoxNC7 As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNC72 As RenlevoControls.LabelNC
    Friend WithEvents _tabPage5b As TabPage
    Friend WithEvents _panelNC59 As RenlevoControls.PanelNC
    Friend WithEvents _buttonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents _buttonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents _comboBoxNC8 As RenlevoControls.ComboBoxNC
End Class
End Namespace
