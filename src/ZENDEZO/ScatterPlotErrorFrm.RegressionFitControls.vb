' Declares, as one part of a partial form class, the controls for the scatter plot's fit options:
' check boxes paired with fill-format buttons, spin boxes for alpha levels and calculation counts,
' and a drop-down for connection order.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field here is WithEvents, so any Handles clause bound to these controls follows
    ''' whatever control the field currently holds, and assigning a new control moves those handlers
    ''' to it.
    ''' </summary>
    Friend WithEvents checkConBandFill As RenlevoControls.CheckBoxNC

    ''' <summary>
    ''' Fill settings come in name-matched pairs of a check box and a format button, for example
    ''' checkPLFill with btnPLFillFmt and checkLoessFill with btnLoessFill.
    ''' </summary>
    Friend WithEvents btnPLFillFmt As RenlevoControls.ButtonNC

    Friend WithEvents btnCLFillFmt As RenlevoControls.ButtonNC

    Friend WithEvents checkCLFill As RenlevoControls.CheckBoxNC

    Friend WithEvents checkPLFill As RenlevoControls.CheckBoxNC


    Friend WithEvents headingAltLinReg As RenlevoControls.HeadingUnderline

    Friend WithEvents spinAlphaPL As RenlevoControls.SpinBoxNC

    Friend WithEvents spinNumCalc As RenlevoControls.SpinBoxNC


    Friend WithEvents spinAlphaCL As RenlevoControls.SpinBoxNC

    Friend WithEvents spinAlphaConBand As RenlevoControls.SpinBoxNC

    Friend WithEvents spinAlphaProbEllip As RenlevoControls.SpinBoxNC


    ''' <summary>
    ''' The two robust-regression options, Q and M, each pair a check box with a button of the same
    ''' suffix.
    ''' </summary>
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






    Friend WithEvents btnConnectFill As RenlevoControls.ButtonNC


End Class
End Namespace
