Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents legendFontButton As RenlevoControls.ButtonNC
    Friend WithEvents titleTop1FontButton As RenlevoControls.ButtonNC
    Friend WithEvents legendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents titleTop1CheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents titleBottom2FontButton As RenlevoControls.ButtonNC
    Friend WithEvents titleTop2FontButton As RenlevoControls.ButtonNC
    Friend WithEvents titleBottom2ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents titleTop2CheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents titleBottom1ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents titleTop2ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents titleBottom2CheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents titleBottom1CheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents titleTop1ComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents titleBottom1FontButton As RenlevoControls.ButtonNC
    Friend WithEvents majorGridXCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents minorGridXCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents majorGridYCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents minorGridYCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents yFrontAxisLabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents yFrontLabelComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents xBackAxisLabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents xBackLabelComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents xFrontLabelCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents yBackLabelCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents yFrontLabelCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents yBackLineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents yFrontLineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents xBackMinorTickButton As RenlevoControls.ButtonNC
    Friend WithEvents xBackMajorTickButton As RenlevoControls.ButtonNC
    Friend WithEvents yFrontMajorTickButton As RenlevoControls.ButtonNC
    Friend WithEvents yFrontMinorTickButton As RenlevoControls.ButtonNC
    Friend WithEvents yFrontRefLabFontButton As RenlevoControls.ButtonNC
    Friend WithEvents xFrontRefLabFontButton As RenlevoControls.ButtonNC
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents yBackMajorTicksCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents yFrontMajorTicksCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents yBackMinorTicksCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents yFrontMinorTicksCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents yBackTickLabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents yFrontTickLabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents xFrontLineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents xBackLineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents xFrontTickLabelsCheckBox As RenlevoControls.CheckBoxNC
End Class
End Namespace
