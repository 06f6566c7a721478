Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnYFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnXBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnXFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents labelNc62 As RenlevoControls.LabelNC
    Friend WithEvents panelNc113 As RenlevoControls.PanelNC
    Friend WithEvents panelNc117 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline32 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc121 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnOrthReg As RenlevoControls.ButtonNC
    Friend WithEvents checkOrthReg As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLinRegXY As RenlevoControls.ButtonNC
    Friend WithEvents checkLinRegXY As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc22 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline23 As RenlevoControls.HeadingUnderline
    Friend WithEvents spinNumCalc As RenlevoControls.SpinBoxNC
    Friend WithEvents label8 As System.Windows.Forms.Label
    Friend WithEvents btnRobRegQ As RenlevoControls.ButtonNC
    Friend WithEvents checkRobRegM As RenlevoControls.CheckBoxNC
    Friend WithEvents checkRobRegQ As RenlevoControls.CheckBoxNC
    Friend WithEvents btnRobRegM As RenlevoControls.ButtonNC
    Friend WithEvents spinPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc68 As RenlevoControls.LabelNC
    Friend WithEvents labelNc63 As RenlevoControls.LabelNC
    Friend WithEvents dropDownConnectionOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents spinRowsInSmooth As RenlevoControls.SpinBoxNC
    Friend WithEvents label7 As System.Windows.Forms.Label
    Friend WithEvents spinLoessRobIter As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCalcFracLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents spinNumCalcLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents label11 As System.Windows.Forms.Label
    Friend WithEvents label13 As System.Windows.Forms.Label
    Friend WithEvents label15 As System.Windows.Forms.Label
    Friend WithEvents panelNc162 As RenlevoControls.PanelNC
    Friend WithEvents panelNc165 As RenlevoControls.PanelNC
    Friend WithEvents panelNc164 As RenlevoControls.PanelNC
    Friend WithEvents label17 As System.Windows.Forms.Label
    Friend WithEvents panelNc163 As RenlevoControls.PanelNC
    Friend WithEvents checkRemoveIntercept As RenlevoControls.CheckBoxNC
    Friend WithEvents btnMedSmoothFill As RenlevoControls.ButtonNC
    Friend WithEvents checkMedSmoothFill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnSplineFill As RenlevoControls.ButtonNC
    Friend WithEvents checkSplineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLoessFill As RenlevoControls.ButtonNC
    Friend WithEvents checkLoessFill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnPolyFill As RenlevoControls.ButtonNC
    Friend WithEvents checkPolyFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc173 As RenlevoControls.PanelNC
    Friend WithEvents panelNc172 As RenlevoControls.PanelNC
    Friend WithEvents panelNc171 As RenlevoControls.PanelNC
    Friend WithEvents panelNc170 As RenlevoControls.PanelNC
    Friend WithEvents panelNc174 As RenlevoControls.PanelNC
    Friend WithEvents btnConnectFill As RenlevoControls.ButtonNC

End Class
End Namespace
