Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkConBandFill As RenlevoControls.CheckBoxNC

    Friend WithEvents btnPLFillFmt As RenlevoControls.ButtonNC

    Friend WithEvents btnCLFillFmt As RenlevoControls.ButtonNC

    Friend WithEvents checkCLFill As RenlevoControls.CheckBoxNC

    Friend WithEvents checkPLFill As RenlevoControls.CheckBoxNC

    Friend WithEvents panelNC22 As RenlevoControls.PanelNC

    Friend WithEvents headingAltLinReg As RenlevoControls.HeadingUnderline

    Friend WithEvents spinAlphaPL As RenlevoControls.SpinBoxNC

    Friend WithEvents spinNumCalc As RenlevoControls.SpinBoxNC

    Friend WithEvents label8 As System.Windows.Forms.Label

    Friend WithEvents spinAlphaCL As RenlevoControls.SpinBoxNC

    Friend WithEvents spinAlphaConBand As RenlevoControls.SpinBoxNC

    Friend WithEvents spinAlphaProbEllip As RenlevoControls.SpinBoxNC

    Friend WithEvents labelNC74 As RenlevoControls.LabelNC

    Friend WithEvents btnRobRegQ As RenlevoControls.ButtonNC

    Friend WithEvents checkRobRegM As RenlevoControls.CheckBoxNC

    Friend WithEvents checkRobRegQ As RenlevoControls.CheckBoxNC

    Friend WithEvents btnRobRegM As RenlevoControls.ButtonNC

    Friend WithEvents spinPolyOrder As RenlevoControls.SpinBoxNC

    Friend WithEvents labelNC68 As RenlevoControls.LabelNC

    Friend WithEvents labelNC63 As RenlevoControls.LabelNC

    Friend WithEvents dropDownConnectionOrder As RenlevoControls.ComboBoxNC

    Friend WithEvents spinRowsInSmooth As RenlevoControls.SpinBoxNC

    Friend WithEvents label7 As System.Windows.Forms.Label

    Friend WithEvents spinLoessRobIter As RenlevoControls.SpinBoxNC

    Friend WithEvents spinCalcFracLoess As RenlevoControls.SpinBoxNC

    Friend WithEvents spinNumCalcLoess As RenlevoControls.SpinBoxNC

    Friend WithEvents label11 As System.Windows.Forms.Label

    Friend WithEvents label13 As System.Windows.Forms.Label

    Friend WithEvents label15 As System.Windows.Forms.Label

    Friend WithEvents panelNC162 As RenlevoControls.PanelNC

    Friend WithEvents panelNC165 As RenlevoControls.PanelNC

    Friend WithEvents panelNC164 As RenlevoControls.PanelNC

    Friend WithEvents label17 As System.Windows.Forms.Label

    Friend WithEvents panelNC163 As RenlevoControls.PanelNC

    Friend WithEvents checkRemoveIntercept As RenlevoControls.CheckBoxNC

    Friend WithEvents panelNC169 As RenlevoControls.PanelNC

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

    Friend WithEvents panelNC173 As RenlevoControls.PanelNC

    Friend WithEvents panelNC172 As RenlevoControls.PanelNC

    Friend WithEvents panelNC171 As RenlevoControls.PanelNC

    Friend WithEvents panelNC170 As RenlevoControls.PanelNC

    Friend WithEvents panelNC174 As RenlevoControls.PanelNC

    Friend WithEvents btnConnectFill As RenlevoControls.ButtonNC

    Friend WithEvents checkConnectFill As RenlevoControls.CheckBoxNC

End Class
End Namespace
