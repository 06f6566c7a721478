Namespace ZENDEZO
Partial Class ParetoFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents headingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents label108 As RenlevoControls.LabelNC
    Friend WithEvents comboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYCrossesXLeft As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYCrossesXRight As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXCrossesYTop As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXCrossesYBottom As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc23 As RenlevoControls.LabelNC
    Friend WithEvents labelNc22 As RenlevoControls.LabelNC
    Friend WithEvents labelNc24 As RenlevoControls.LabelNC
    Friend WithEvents labelNc27 As RenlevoControls.LabelNC
    Friend WithEvents labelNc25 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc52 As RenlevoControls.LabelNC
    Friend WithEvents comboDataMax As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc60 As RenlevoControls.LabelNC
    Friend WithEvents comboDataMin As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc24 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents panelNc67 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents panelNc70 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc80 As RenlevoControls.PanelNC
    Friend WithEvents labelNc33 As RenlevoControls.LabelNC
    Friend WithEvents checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc71 As RenlevoControls.PanelNC
    Friend WithEvents splitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents panelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNc104 As RenlevoControls.PanelNC
    Friend WithEvents picBox As RenlevoControls.PictureBoxNC
    Friend WithEvents panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents btnExHide As RenlevoControls.ButtonNC
End Class
End Namespace
