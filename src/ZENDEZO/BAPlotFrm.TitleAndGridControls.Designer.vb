Namespace ZENDEZO
Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkLoess As RenlevoControls.CheckBoxNC
    Friend WithEvents checkPoly As RenlevoControls.CheckBoxNC
    Friend WithEvents checkClLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkPlLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkResids As RenlevoControls.CheckBoxNC
    Friend WithEvents panelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents label1 As RenlevoControls.LabelNC
    Friend WithEvents label2 As RenlevoControls.LabelNC
    Friend WithEvents headingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents headingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents label3 As RenlevoControls.LabelNC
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
    Friend WithEvents comboLegend As RenlevoControls.ComboBoxNC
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
    Friend WithEvents checkDataBarsLeft As RenlevoControls.CheckBoxNC
End Class
End Namespace
