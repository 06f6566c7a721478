Namespace ZENDEZO
Partial Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkLoess As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkPoly As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDemingResids As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents _label1 As RenlevoControls.LabelNC
    Friend WithEvents _label2 As RenlevoControls.LabelNC
    Friend WithEvents _headingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents _headingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents _headingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label3 As RenlevoControls.LabelNC
    Friend WithEvents _label4 As RenlevoControls.LabelNC
    Friend WithEvents _comboBoxNc4 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboBoxNc5 As RenlevoControls.ComboBoxNC
    Friend WithEvents _label5 As RenlevoControls.LabelNC
    Friend WithEvents _panel33 As RenlevoControls.PanelNC
    Friend WithEvents _checkBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboBoxNc6 As RenlevoControls.ComboBoxNC
    Friend WithEvents _button1 As RenlevoControls.ButtonNC
    Friend WithEvents _panel35 As RenlevoControls.PanelNC
    Friend WithEvents _checkBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboBoxNc7 As RenlevoControls.ComboBoxNC
    Friend WithEvents _button10 As RenlevoControls.ButtonNC
    Friend WithEvents _comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents _btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents _checkBoxPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBoxPlotVert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataBarsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataBarsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataBarsTop As RenlevoControls.CheckBoxNC
End Class
End Namespace
