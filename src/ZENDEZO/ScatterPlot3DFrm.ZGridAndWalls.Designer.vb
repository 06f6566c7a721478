Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _comboZAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboZAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnExtendZAxis As RenlevoControls.ButtonNC
    Friend WithEvents _btnGridMinorZ As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMajorZ As RenlevoControls.SplitButton
    Friend WithEvents _checkMinorGridZ As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorGridZ As RenlevoControls.CheckBoxNC
    Friend WithEvents _tabPage6Item As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage8Item As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage9Item As System.Windows.Forms.TabPage
    Friend WithEvents _spinWallTransparencyCeiling As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnWallFillCeiling As RenlevoControls.SplitButton
    Friend WithEvents _btnWallBorderCeiling As RenlevoControls.SplitButton
    Friend WithEvents _spinWallTransparencyFloor As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnWallFillFloor As RenlevoControls.SplitButton
    Friend WithEvents _btnWallBorderFloor As RenlevoControls.SplitButton
    Friend WithEvents _checkWallFloor As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkWallCeiling As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinWallTransparencyRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnWallFillRight As RenlevoControls.SplitButton
    Friend WithEvents _btnWallBorderRight As RenlevoControls.SplitButton
    Friend WithEvents _spinWallTransparencyLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnWallFillLeft As RenlevoControls.SplitButton
End Class
End Namespace
