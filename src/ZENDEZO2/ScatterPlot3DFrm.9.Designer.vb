Imports RenlevoControls

Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents labelNc94 As LabelNC
    Friend WithEvents btnWallBorderLeft As SplitButton
    Friend WithEvents labelNc95 As LabelNC
    Friend WithEvents headingUnderline66 As HeadingUnderline
    Friend WithEvents checkWallLeft As CheckBoxNC
    Friend WithEvents checkWallRight As CheckBoxNC
    Friend WithEvents panelNc36 As PanelNC
    Friend WithEvents panelNc38 As PanelNC
    Friend WithEvents labelNc84 As LabelNC
    Friend WithEvents spinWallTransparencyFront As SpinBoxNC
    Friend WithEvents labelNc85 As LabelNC
    Friend WithEvents btnWallFillFront As SplitButton
    Friend WithEvents labelNc86 As LabelNC
    Friend WithEvents btnWallBorderFront As SplitButton
    Friend WithEvents labelNc87 As LabelNC
    Friend WithEvents panelNc50 As PanelNC
    Friend WithEvents labelNc81 As LabelNC
    Friend WithEvents spinWallTransparencyBack As SpinBoxNC
    Friend WithEvents labelNc83 As LabelNC
    Friend WithEvents btnWallFillBack As SplitButton
    Friend WithEvents labelNc10 As LabelNC
    Friend WithEvents btnWallBorderBack As SplitButton
    Friend WithEvents labelNc82 As LabelNC
    Friend WithEvents checkWallFront As CheckBoxNC
    Friend WithEvents checkWallBack As CheckBoxNC
    Friend WithEvents headingUnderline55 As HeadingUnderline
    Friend WithEvents spinWallWidthBack As SpinBoxNC
    Friend WithEvents spinWallWidthCeiling As SpinBoxNC
    Friend WithEvents spinWallWidthFloor As SpinBoxNC
    Friend WithEvents spinWallWidthRight As SpinBoxNC
    Friend WithEvents spinWallWidthLeft As SpinBoxNC
    Friend WithEvents spinWallWidthFront As SpinBoxNC
    Friend WithEvents panelNc57 As PanelNC
    Friend WithEvents btnCustomLightColor As SplitButton
    Friend WithEvents headingUnderline68 As HeadingUnderline
    Friend WithEvents labelNc79 As LabelNC
    Friend WithEvents dropDownLightingScheme As ComboBoxNC
    Friend WithEvents checkUseCustomLightColor As CheckBoxNC
    Friend WithEvents checkFillStripsZ As CheckBoxNC
    Friend WithEvents btnFillStripsX As SplitButton
    Friend WithEvents checkFillStripsX As CheckBoxNC
    Friend WithEvents checkFillStripsY As CheckBoxNC
    Friend WithEvents panelNc58 As PanelNC
    Friend WithEvents labelNc103 As LabelNC
    Friend WithEvents spinFillStripsTransparencyX As SpinBoxNC
    Friend WithEvents panelNc60 As PanelNC
    Friend WithEvents btnFillStripsZ As SplitButton
    Friend WithEvents labelNc105 As LabelNC
    Friend WithEvents spinFillStripsTransparencyZ As SpinBoxNC
    Friend WithEvents panelNc59 As PanelNC
    Friend WithEvents btnFillStripsY As SplitButton
    Friend WithEvents labelNc104 As LabelNC
    Friend WithEvents spinFillStripsTransparencyY As SpinBoxNC
    Friend WithEvents labelNc106 As LabelNC
    Friend WithEvents comboZFrontCrossesY As ComboBoxNC

End Class
End Namespace
