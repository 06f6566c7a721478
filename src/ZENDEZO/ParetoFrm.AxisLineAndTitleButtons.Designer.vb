Namespace ZENDEZO
Partial Class ParetoFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelNc19 As RenlevoControls.PanelNC
    Friend WithEvents btnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnBottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnLine2Vert As RenlevoControls.SplitButton
    Friend WithEvents btnLine1Vert As RenlevoControls.SplitButton
    Friend WithEvents btnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents btnLine2Hort As RenlevoControls.SplitButton
    Friend WithEvents btnLine1Hort As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents panelNc27 As RenlevoControls.PanelNC
    Friend WithEvents panelNc17 As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutGrpLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutNumLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutNumTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutGrpTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents panel1 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc9 As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutGrpLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents comboBottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNc11 As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutNumLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents comboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panel3 As RenlevoControls.PanelNC
    Friend WithEvents btnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents panelNc34 As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutNumTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents btnRightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNc35 As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutGrpTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents btnTopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnRightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnRightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleLeft1Shift As RenlevoControls.ButtonNC
End Class
End Namespace
