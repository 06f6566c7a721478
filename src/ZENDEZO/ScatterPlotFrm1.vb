' Part of a sealed Windows Forms form class that only declares control fields: check boxes, split
' buttons, plain buttons and one combo box. Each field is Friend WithEvents, so other parts of
' this partial class can attach handlers through Handles clauses. No field is assigned here, so
' each stays Nothing until other code creates its control.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a different control moves every
    ''' Handles-clause handler from the old instance to the new one, and assigning Nothing detaches
    ''' them.
    ''' </summary>
    Friend WithEvents checkMinorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTopLabel As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these controls directly, not only the
    ''' form itself.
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
    ''' <summary>
    ''' The only combo box field declared here, unlike the check box and button fields above.
    ''' </summary>
    Friend WithEvents comboBottomLabel As RenlevoControls.ComboBoxNC
End Class
End Namespace
