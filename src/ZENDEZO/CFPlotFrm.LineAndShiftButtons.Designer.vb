Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnLine1Hort As RenlevoControls.SplitButton
    Friend WithEvents btnGridMinorH As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents btnLinRegYXLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnHMean As RenlevoControls.ButtonNC
    Friend WithEvents btnVMean As RenlevoControls.ButtonNC
    Friend WithEvents btnConnect As RenlevoControls.ButtonNC
    Friend WithEvents btnSpline As RenlevoControls.ButtonNC
    Friend WithEvents btnLoess As RenlevoControls.ButtonNC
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
    Friend WithEvents comboBottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btnRightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnRightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnRightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnTopRefLabShift As RenlevoControls.ButtonNC
End Class
End Namespace
