Namespace ZENDEZO
Partial Class HistogramFrm
  Inherits System.Windows.Forms.Form

  Friend WithEvents comboXCrossesYTop As RenlevoControls.ComboBoxNC
  Friend WithEvents panelNC47 As RenlevoControls.PanelNC
  Friend WithEvents comboXCrossesYBottom As RenlevoControls.ComboBoxNC
  Friend WithEvents labelNC1 As RenlevoControls.LabelNC
  Friend WithEvents btnBottomAxisLine As RenlevoControls.SplitButton
  Friend WithEvents checkBottomLine As RenlevoControls.CheckBoxNC
  Friend WithEvents checkTopLine As RenlevoControls.CheckBoxNC
  Friend WithEvents panelNC5 As RenlevoControls.PanelNC
  Friend WithEvents panelNC9 As RenlevoControls.PanelNC
  Friend WithEvents btnBottomLabelShift As RenlevoControls.ButtonNC
  Friend WithEvents comboBottomLabel As RenlevoControls.ComboBoxNC
  Friend WithEvents btnBottomAxisLabelFont As RenlevoControls.ButtonNC
  Friend WithEvents headingUnderline36 As RenlevoControls.HeadingUnderline
  Friend WithEvents panelNC17 As RenlevoControls.PanelNC
  Friend WithEvents btnTopLabelShift As RenlevoControls.ButtonNC
  Friend WithEvents comboTopLabel As RenlevoControls.ComboBoxNC
  Friend WithEvents btnTopAxisLabelFont As RenlevoControls.ButtonNC
  Friend WithEvents checkBottomLabel As RenlevoControls.CheckBoxNC
  Friend WithEvents checkTopLabel As RenlevoControls.CheckBoxNC
  Friend WithEvents panelNC2 As RenlevoControls.PanelNC
  Friend WithEvents comboXAxisMax As RenlevoControls.ComboBoxNC
  Friend WithEvents btnExtendXAxis As RenlevoControls.ButtonNC
  Friend WithEvents comboXAxisMin As RenlevoControls.ComboBoxNC
  Friend WithEvents headingUnderline5 As RenlevoControls.HeadingUnderline
  Friend WithEvents label104 As RenlevoControls.LabelNC
  Friend WithEvents labelNC31 As RenlevoControls.LabelNC
  Friend WithEvents labelNC30 As RenlevoControls.LabelNC
  Friend WithEvents tabPage13 As System.Windows.Forms.TabPage
  Friend WithEvents tabPanel13 As RenlevoControls.PanelLabelTop
  Friend WithEvents panelNC43 As RenlevoControls.PanelNC
  Friend WithEvents panelNC36 As RenlevoControls.PanelNC
  Friend WithEvents btnRightMinorTick As RenlevoControls.ButtonNC
  Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
  Friend WithEvents headingUnderline20 As RenlevoControls.HeadingUnderline
  Friend WithEvents checkMinorTicksRight As RenlevoControls.CheckBoxNC
  Friend WithEvents panelNC25 As RenlevoControls.PanelNC
  Friend WithEvents btnLeftMinorTick As RenlevoControls.ButtonNC
  Friend WithEvents checkMinorTicksLeft As RenlevoControls.CheckBoxNC
  Friend WithEvents panelNC40 As RenlevoControls.PanelNC
  Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
  Friend WithEvents panelNC19 As RenlevoControls.PanelNC
  Friend WithEvents btnLeftRefLabShift As RenlevoControls.ButtonNC
  Friend WithEvents btnLeftRefLabFont As RenlevoControls.ButtonNC
  Friend WithEvents checkMajorTicksRight As RenlevoControls.CheckBoxNC
  Friend WithEvents checkTickLabelsLeft As RenlevoControls.CheckBoxNC
  Friend WithEvents panelNC26 As RenlevoControls.PanelNC
  Friend WithEvents btnRightMajorTick As RenlevoControls.ButtonNC
  Friend WithEvents panelNC34 As RenlevoControls.PanelNC
  Friend WithEvents btnRightRefLabShift As RenlevoControls.ButtonNC
  Friend WithEvents btnRightRefLabFont As RenlevoControls.ButtonNC
  Friend WithEvents headingUnderline17 As RenlevoControls.HeadingUnderline
  Friend WithEvents checkMajorTicksLeft As RenlevoControls.CheckBoxNC
  Friend WithEvents checkTickLabelsRight As RenlevoControls.CheckBoxNC
  Friend WithEvents panelNC14 As RenlevoControls.PanelNC
End Class
End Namespace
