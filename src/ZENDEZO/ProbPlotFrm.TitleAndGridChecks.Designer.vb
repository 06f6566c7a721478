Namespace ZENDEZO
Partial NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents label4 As RenlevoControls.LabelNC
    Friend WithEvents comboBoxNc4 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboBoxNc5 As RenlevoControls.ComboBoxNC
    Friend WithEvents label5 As RenlevoControls.LabelNC
    Friend WithEvents panel33 As RenlevoControls.PanelNC
    Friend WithEvents checkBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNc6 As RenlevoControls.ComboBoxNC
    Friend WithEvents button1 As RenlevoControls.ButtonNC
    Friend WithEvents panel35 As RenlevoControls.PanelNC
    Friend WithEvents checkBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNc7 As RenlevoControls.ComboBoxNC
    Friend WithEvents button10 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxControl15 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents checkBoxPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBoxPlotVert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDotPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDotPlotVert As RenlevoControls.CheckBoxNC
    Friend WithEvents panel41 As RenlevoControls.PanelNC
    Friend WithEvents panel40 As RenlevoControls.PanelNC
    Friend WithEvents panel38 As RenlevoControls.PanelNC
    Friend WithEvents panelNc7 As RenlevoControls.PanelNC
    Friend WithEvents btnLeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboLeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboTopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents checkBottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkRightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLeftLabel As RenlevoControls.CheckBoxNC
End Class
End Namespace
