Imports RenlevoControls

Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnWallBorderLeft As SplitButton
    Friend WithEvents checkWallLeft As CheckBoxNC
    Friend WithEvents checkWallRight As CheckBoxNC
    Friend WithEvents spinWallTransparencyFront As SpinBoxNC
    Friend WithEvents btnWallFillFront As SplitButton
    Friend WithEvents btnWallBorderFront As SplitButton
    Friend WithEvents spinWallTransparencyBack As SpinBoxNC
    Friend WithEvents btnWallFillBack As SplitButton
    Friend WithEvents btnWallBorderBack As SplitButton
    Friend WithEvents checkWallFront As CheckBoxNC
    Friend WithEvents checkWallBack As CheckBoxNC
    Friend WithEvents spinWallWidthBack As SpinBoxNC
    Friend WithEvents spinWallWidthCeiling As SpinBoxNC
    Friend WithEvents spinWallWidthFloor As SpinBoxNC
    Friend WithEvents spinWallWidthRight As SpinBoxNC
    Friend WithEvents spinWallWidthLeft As SpinBoxNC
    Friend WithEvents spinWallWidthFront As SpinBoxNC
    Friend WithEvents btnCustomLightColor As SplitButton
    Friend WithEvents dropDownLightingScheme As ComboBoxNC
    Friend WithEvents checkUseCustomLightColor As CheckBoxNC
    Friend WithEvents checkFillStripsZ As CheckBoxNC
    Friend WithEvents btnFillStripsX As SplitButton
    Friend WithEvents checkFillStripsX As CheckBoxNC
    Friend WithEvents checkFillStripsY As CheckBoxNC
    Friend WithEvents spinFillStripsTransparencyX As SpinBoxNC
    Friend WithEvents btnFillStripsZ As SplitButton
    Friend WithEvents spinFillStripsTransparencyZ As SpinBoxNC
    Friend WithEvents btnFillStripsY As SplitButton
    Friend WithEvents spinFillStripsTransparencyY As SpinBoxNC

End Class
End Namespace
