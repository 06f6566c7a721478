' Declares one part of the BAPlotFrm form: fields for three check boxes, ten split buttons and
' twenty-one plain buttons. Each field is WithEvents, so any method of the class can take that
' control's events through a Handles clause. Assigning a new control to a field moves those
' handlers from the old control to the new one.
Namespace ZENDEZO
Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace these controls, not only
    ''' the form itself.
    ''' </summary>
    Friend WithEvents checkMinorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTopLabel As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' SplitButton fields start as Nothing, like every field here, until a control is assigned to
    ''' them.
    ''' </summary>
    Friend WithEvents btnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnBottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnLine2Vert As RenlevoControls.SplitButton
    Friend WithEvents btnLine1Vert As RenlevoControls.SplitButton
    Friend WithEvents btnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents btnLine2Hort As RenlevoControls.SplitButton
    Friend WithEvents btnLine1Hort As RenlevoControls.SplitButton
    Friend WithEvents btnGridMinorH As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorH As RenlevoControls.SplitButton
    ''' <summary>
    ''' Reaching a member of a field that is still Nothing throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents btnLinRegYxLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnHMean As RenlevoControls.ButtonNC
    Friend WithEvents btnVMean As RenlevoControls.ButtonNC
    Friend WithEvents btnConnect As RenlevoControls.ButtonNC
    Friend WithEvents btnSpline As RenlevoControls.ButtonNC
    Friend WithEvents btnMedSmooth As RenlevoControls.ButtonNC
    Friend WithEvents btnLoess As RenlevoControls.ButtonNC
    Friend WithEvents btnPolyLine As RenlevoControls.ButtonNC
    Friend WithEvents btnClLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnPlLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnResidsFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnTopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomLabelShift As RenlevoControls.ButtonNC
End Class
End Namespace
