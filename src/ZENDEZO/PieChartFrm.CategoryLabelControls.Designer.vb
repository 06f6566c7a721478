Namespace ZENDEZO
Partial Class PieChartFrm
    Inherits System.Windows.Forms.Form

   Friend WithEvents comboBoxNC8 As RenlevoControls.ComboBoxNC
   Friend WithEvents labelNC73 As RenlevoControls.LabelNC
   Friend WithEvents LstCategoryLabels As RenlevoControls.ListBoxNC
   Friend WithEvents labelNC74 As RenlevoControls.LabelNC
   Friend WithEvents headingUnderline16 As RenlevoControls.HeadingUnderline
   Friend WithEvents panelNC60 As RenlevoControls.PanelNC
   Friend WithEvents labelNC75 As RenlevoControls.LabelNC
   Friend WithEvents spinBoxNC8 As RenlevoControls.SpinBoxNC
   Friend WithEvents comboBoxNC9 As RenlevoControls.ComboBoxNC
   Friend WithEvents headingUnderline23 As RenlevoControls.HeadingUnderline
   Friend WithEvents labelNC76 As RenlevoControls.LabelNC
   Friend WithEvents labelNC77 As RenlevoControls.LabelNC
   Friend WithEvents labelNC78 As RenlevoControls.LabelNC
   Friend WithEvents spinBoxNC9 As RenlevoControls.SpinBoxNC
   Friend WithEvents panelNC75 As RenlevoControls.PanelNC
   Friend WithEvents labelNC79 As RenlevoControls.LabelNC
   Friend WithEvents labelNC80 As RenlevoControls.LabelNC
   Friend WithEvents labelNC81 As RenlevoControls.LabelNC
   Friend WithEvents labelNC82 As RenlevoControls.LabelNC
   Friend WithEvents labelNC83 As RenlevoControls.LabelNC
   Friend WithEvents spinBoxNC10 As RenlevoControls.SpinBoxNC
   Friend WithEvents spinBoxNC11 As RenlevoControls.SpinBoxNC
   Friend WithEvents spinBoxNC12 As RenlevoControls.SpinBoxNC
   Friend WithEvents spinBoxNC13 As RenlevoControls.SpinBoxNC
   Friend WithEvents spinBoxNC14 As RenlevoControls.SpinBoxNC
   Friend WithEvents spinBoxNC15 As RenlevoControls.SpinBoxNC
   Friend WithEvents labelNC84 As RenlevoControls.LabelNC
   Friend WithEvents labelNC85 As RenlevoControls.LabelNC
   Friend WithEvents spinBoxNC16 As RenlevoControls.SpinBoxNC
   Friend WithEvents labelNC86 As RenlevoControls.LabelNC
   Friend WithEvents headingUnderline24 As RenlevoControls.HeadingUnderline
   Friend WithEvents panelNC76 As RenlevoControls.PanelNC
   Friend WithEvents labelNC87 As RenlevoControls.LabelNC
   Friend WithEvents comboBoxNC10 As RenlevoControls.ComboBoxNC
   Friend WithEvents comboBoxNC11 As RenlevoControls.ComboBoxNC
   Friend WithEvents headingUnderline31 As RenlevoControls.HeadingUnderline
   Friend WithEvents labelNC88 As RenlevoControls.LabelNC
   Friend WithEvents tabPage6b As System.Windows.Forms.TabPage
   Friend WithEvents panelNC78 As RenlevoControls.PanelNC
   Friend WithEvents panelNC79 As RenlevoControls.PanelNC
   Friend WithEvents panelNC81 As RenlevoControls.PanelNC
   Friend WithEvents buttonNC7 As RenlevoControls.ButtonNC
   Friend WithEvents buttonNC8 As RenlevoControls.ButtonNC
   Friend WithEvents panelNC82 As RenlevoControls.PanelNC
   Friend WithEvents panelNC83 As RenlevoControls.PanelNC
   Friend WithEvents buttonNC9 As RenlevoControls.ButtonNC
   Friend WithEvents buttonNC10 As RenlevoControls.ButtonNC
   Friend WithEvents textBoxNC1 As RenlevoControls.TextBoxNC
   Friend WithEvents checkBoxNC6 As RenlevoControls.CheckBoxNC
   Friend WithEvents panelNC87 As RenlevoControls.PanelNC
   Friend WithEvents spinBoxNC17 As RenlevoControls.SpinBoxNC
   Friend WithEvents checkBoxNC7 As RenlevoControls.CheckBoxNC
   Friend WithEvents checkBoxNC8 As RenlevoControls.CheckBoxNC
   Friend WithEvents panelNC88 As RenlevoControls.PanelNC
   Friend WithEvents spinBoxNC18 As RenlevoControls.SpinBoxNC
End Class
End Namespace
