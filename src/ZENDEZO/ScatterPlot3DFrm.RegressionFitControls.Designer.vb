Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnYFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnXBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnXFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnOrthReg As RenlevoControls.ButtonNC
    Friend WithEvents checkOrthReg As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLinRegXY As RenlevoControls.ButtonNC
    Friend WithEvents checkLinRegXY As RenlevoControls.CheckBoxNC
    Friend WithEvents spinNumCalc As RenlevoControls.SpinBoxNC
    Friend WithEvents btnRobRegQ As RenlevoControls.ButtonNC
    Friend WithEvents checkRobRegM As RenlevoControls.CheckBoxNC
    Friend WithEvents checkRobRegQ As RenlevoControls.CheckBoxNC
    Friend WithEvents btnRobRegM As RenlevoControls.ButtonNC
    Friend WithEvents spinPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownConnectionOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents spinRowsInSmooth As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLoessRobIter As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCalcFracLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents spinNumCalcLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents checkRemoveIntercept As RenlevoControls.CheckBoxNC
    Friend WithEvents btnMedSmoothFill As RenlevoControls.ButtonNC
    Friend WithEvents checkMedSmoothFill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnSplineFill As RenlevoControls.ButtonNC
    Friend WithEvents checkSplineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLoessFill As RenlevoControls.ButtonNC
    Friend WithEvents checkLoessFill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnPolyFill As RenlevoControls.ButtonNC
    Friend WithEvents checkPolyFill As RenlevoControls.CheckBoxNC

End Class
End Namespace
