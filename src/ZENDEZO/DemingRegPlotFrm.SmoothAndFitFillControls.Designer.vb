Namespace ZENDEZO
Partial NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents spinRowsInSmooth As RenlevoControls.SpinBoxNC
    Friend WithEvents label7 As Label
    Friend WithEvents spinLoessRobIter As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCalcFracLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents spinNumCalcLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents label11 As Label
    Friend WithEvents label13 As Label
    Friend WithEvents label15 As Label
    Friend WithEvents panelNc162 As RenlevoControls.PanelNC
    Friend WithEvents panelNc165 As RenlevoControls.PanelNC
    Friend WithEvents panelNc164 As RenlevoControls.PanelNC
    Friend WithEvents label17 As Label
    Friend WithEvents panelNc163 As RenlevoControls.PanelNC
    Friend WithEvents checkRemoveIntercept As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc169 As RenlevoControls.PanelNC
    Friend WithEvents btnLinRegYXFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents checkLinRegYXFill As RenlevoControls.CheckBoxNC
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
    Friend WithEvents checkConnectFill As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownFillToLoess As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToConnect As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToPoly As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToLinReg As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToMedSmooth As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToSpline As RenlevoControls.ComboBoxNC
    Friend WithEvents spinLoessPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents label18 As Label
    Friend WithEvents spinSplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNc168 As RenlevoControls.PanelNC
    Friend WithEvents panelNc180 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelRefLineSingle As RenlevoControls.PanelNC
    Friend WithEvents btnLine45 As RenlevoControls.SplitButton
    Friend WithEvents headingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkLine45 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc116 As RenlevoControls.PanelNC
    Friend WithEvents dropDownLine45Fill As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLine45Fill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLine45Fill As RenlevoControls.SplitButton
    Friend WithEvents spinLine45FillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc69 As RenlevoControls.LabelNC
End Class
End Namespace
