' Declares, for one part of the form class, option controls that mostly come in top and bottom
' pairs: check boxes that switch an element on, format buttons, spin boxes for numeric settings,
' and pairs of radio buttons. Every field is Friend WithEvents, so each holds Nothing until a
' control is assigned. Any handler written with a Handles clause on one of these fields follows
' whatever control instance is stored there.
Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Visual Basic turns each WithEvents field into a property. Storing a new control detaches
    ''' Handles-bound handlers from the old instance and attaches them to the new one, so replacing
    ''' a control keeps its event wiring.
    ''' </summary>
    Friend WithEvents checkBoxFillTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkCrossbarBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMedianLine As RenlevoControls.CheckBoxNC
    Friend WithEvents btnFormatOutlierSevereTop As RenlevoControls.ButtonNC
    Friend WithEvents btnFormatOutlierMildTop As RenlevoControls.ButtonNC
    Friend WithEvents btnFormatMedianLine As RenlevoControls.ButtonNC
    Friend WithEvents btnFormatBorderTop As RenlevoControls.ButtonNC
    Friend WithEvents btnFormatFillTop As RenlevoControls.ButtonNC
    Friend WithEvents checkMedianSymbol As RenlevoControls.CheckBoxNC
    Friend WithEvents btnFormatMedianSymbol As RenlevoControls.ButtonNC
    Friend WithEvents checkBoxFillBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkFenceBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents btnFormatWhiskerTop As RenlevoControls.ButtonNC
    Friend WithEvents checkFenceTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkCrossbarTop As RenlevoControls.CheckBoxNC
    Friend WithEvents btnFormatFillBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnFormatWhiskerBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnFormatCrossbarBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnFormatCrossbarTop As RenlevoControls.ButtonNC
    Friend WithEvents label62 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace these spin boxes and the
    ''' other controls, not only the form itself.
    ''' </summary>
    Friend WithEvents spinSeverePercentile As RenlevoControls.SpinBoxNC
    Friend WithEvents spinWhiskerPercentile As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTickLengthBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTickLengthTop As RenlevoControls.SpinBoxNC
    Friend WithEvents checkBoxBorderBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents btnFormatBorderBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnFormatOutlierMildBottom As RenlevoControls.ButtonNC
    Friend WithEvents checkOutliersMildBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents btnFormatOutlierSevereBottom As RenlevoControls.ButtonNC
    Friend WithEvents checkOutliersSevereBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents radioWhiskerMethodPercentile As RenlevoControls.RadioButtonNC
    Friend WithEvents radioMethodClassical As RenlevoControls.RadioButtonNC
    Friend WithEvents label69 As RenlevoControls.LabelNC
    Friend WithEvents label81 As RenlevoControls.LabelNC
    Friend WithEvents label83 As RenlevoControls.LabelNC
    Friend WithEvents label82 As RenlevoControls.LabelNC
    Friend WithEvents checkNotched As RenlevoControls.CheckBoxNC
    Friend WithEvents btnFormatDataOverlay As RenlevoControls.ButtonNC
    Friend WithEvents checkDotPlot As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The eight radio fields form four top/bottom pairs of Custom and Border options. None of them
    ''' is created here, so using a member of one before it is assigned raises a
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents radioWhiskerCustomBottom As RenlevoControls.RadioButtonNC
    Friend WithEvents radioWhiskerBorderBottom As RenlevoControls.RadioButtonNC
    Friend WithEvents radioWhiskerCustomTop As RenlevoControls.RadioButtonNC
    Friend WithEvents radioWhiskerBorderTop As RenlevoControls.RadioButtonNC
    Friend WithEvents radioCrossbarCustomBottom As RenlevoControls.RadioButtonNC
    Friend WithEvents radioCrossbarBorderBottom As RenlevoControls.RadioButtonNC
    Friend WithEvents radioCrossbarCustomTop As RenlevoControls.RadioButtonNC
    Friend WithEvents radioCrossbarBorderTop As RenlevoControls.RadioButtonNC

End Class
End Namespace
