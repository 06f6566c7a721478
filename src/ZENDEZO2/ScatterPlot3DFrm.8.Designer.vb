Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _headingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc49 As RenlevoControls.PanelNC
    Friend WithEvents _comboZAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboZAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc34 As RenlevoControls.LabelNC
    Friend WithEvents _btnExtendZAxis As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline49 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc77 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc78 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc25 As RenlevoControls.PanelNC
    Friend WithEvents _btnGridMinorZ As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMajorZ As RenlevoControls.SplitButton
    Friend WithEvents _headingUnderline53 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkMinorGridZ As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorGridZ As RenlevoControls.CheckBoxNC
    Friend WithEvents _tabControlNc3 As RenlevoControls.TabControlNC
    Friend WithEvents _tabPage6Item As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage8Item As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage9Item As System.Windows.Forms.TabPage
    Friend WithEvents _panelNc54 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc55 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc80 As RenlevoControls.LabelNC
    Friend WithEvents _spinWallTransparencyCeiling As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNc96 As RenlevoControls.LabelNC
    Friend WithEvents _btnWallFillCeiling As RenlevoControls.SplitButton
    Friend WithEvents _labelNc97 As RenlevoControls.LabelNC
    Friend WithEvents _btnWallBorderCeiling As RenlevoControls.SplitButton
    Friend WithEvents _labelNc98 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc56 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc99 As RenlevoControls.LabelNC
    Friend WithEvents _spinWallTransparencyFloor As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNc100 As RenlevoControls.LabelNC
    Friend WithEvents _btnWallFillFloor As RenlevoControls.SplitButton
    Friend WithEvents _labelNc101 As RenlevoControls.LabelNC
    Friend WithEvents _btnWallBorderFloor As RenlevoControls.SplitButton
    Friend WithEvents _labelNc102 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline67 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkWallFloor As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkWallCeiling As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc51 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc52 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc88 As RenlevoControls.LabelNC
    Friend WithEvents _spinWallTransparencyRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNc89 As RenlevoControls.LabelNC
    Friend WithEvents _btnWallFillRight As RenlevoControls.SplitButton
    Friend WithEvents _labelNc90 As RenlevoControls.LabelNC
    Friend WithEvents _btnWallBorderRight As RenlevoControls.SplitButton
    Friend WithEvents _labelNc91 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc53 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc92 As RenlevoControls.LabelNC
    Friend WithEvents _spinWallTransparencyLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNc93 As RenlevoControls.LabelNC
    Friend WithEvents _btnWallFillLeft As RenlevoControls.SplitButton
    Friend WithEvents _labelNc94 As RenlevoControls.LabelNC
End Class
End Namespace
