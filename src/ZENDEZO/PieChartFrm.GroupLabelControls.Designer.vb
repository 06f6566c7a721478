Namespace ZENDEZO
Partial Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelNC100 As RenlevoControls.PanelNC
    Friend WithEvents panelNC116 As RenlevoControls.PanelNC
    Friend WithEvents panelNC117 As RenlevoControls.PanelNC
    Friend WithEvents btnGLabelFontIPieOut As RenlevoControls.ButtonNC
    Friend WithEvents panelNC118 As RenlevoControls.PanelNC
    Friend WithEvents textBoxGLabelTextPieOut As RenlevoControls.TextBoxNC
    Friend WithEvents checkGLabelCustomLabelPieOut As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLayoutPieOut As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomFontPieOut As RenlevoControls.CheckBoxNC
    Friend WithEvents listBoxGroupLegendPieOut As System.Windows.Forms.CheckedListBox
    Friend WithEvents label8 As RenlevoControls.LabelNC
    Friend WithEvents spinCustomLabelAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNC100 As RenlevoControls.LabelNC
    Friend WithEvents spinCustomLabelShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNC101 As RenlevoControls.LabelNC
    Friend WithEvents spinCustomLabelShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCustomLabelExtraRadius As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNC102 As RenlevoControls.LabelNC
    Friend WithEvents spinExtraRadiusAll As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC121 As RenlevoControls.PanelNC
    Friend WithEvents spinExtraRadiusAllValue As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNC108 As RenlevoControls.LabelNC
    Friend WithEvents labelNC110 As RenlevoControls.LabelNC
    Friend WithEvents dropDownGLabelColorSourcePieValue As RenlevoControls.ComboBoxNC
    Friend WithEvents btnGLabelFontPieValue As RenlevoControls.ButtonNC
    Friend WithEvents dropDownGLabelAngleAllPieOut As RenlevoControls.ComboBoxNC
    Friend WithEvents radioRotationCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents radioRotationWithSlice As RenlevoControls.RadioButtonNC
    Friend WithEvents labelNC104 As RenlevoControls.LabelNC
    Friend WithEvents dropDownGLabelAngleAllPieValue As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLegendShowGroupsPieValue As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendShowGroupsPiePercent As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC102 As RenlevoControls.PanelNC
    Friend WithEvents dropDownGLabelAngleAllPiePercent As RenlevoControls.ComboBoxNC
    Friend WithEvents spinExtraRadiusAllPercent As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownGLabelColorSourcePiePercent As RenlevoControls.ComboBoxNC
    Friend WithEvents btnGLabelFontPiePercent As RenlevoControls.ButtonNC
    Friend WithEvents panelNC114 As RenlevoControls.PanelNC
    Friend WithEvents panelNC122 As RenlevoControls.PanelNC
    Friend WithEvents panelNC124 As RenlevoControls.PanelNC
    Friend WithEvents panelNC126 As RenlevoControls.PanelNC
    Friend WithEvents spinCustomLineShiftStartY As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNC105 As RenlevoControls.LabelNC
    Friend WithEvents spinCustomLineShiftStartX As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNC112 As RenlevoControls.LabelNC
    Friend WithEvents panelNC132 As RenlevoControls.PanelNC
    Friend WithEvents checkGLineCustomFormat As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLineCustomStart As RenlevoControls.CheckBoxNC
    Friend WithEvents listBoxGroupLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents headingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC113 As RenlevoControls.PanelNC
    Friend WithEvents labelNC103 As RenlevoControls.LabelNC
    Friend WithEvents labelNC106 As RenlevoControls.LabelNC
    Friend WithEvents labelNC109 As RenlevoControls.LabelNC
    Friend WithEvents panelNC123 As RenlevoControls.PanelNC
End Class
End Namespace
