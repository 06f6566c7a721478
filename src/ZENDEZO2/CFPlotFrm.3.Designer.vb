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
    Friend WithEvents headingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC27 As RenlevoControls.PanelNC
    Friend WithEvents panelNC17 As RenlevoControls.PanelNC
    Friend WithEvents panelNC33 As RenlevoControls.PanelNC
    Friend WithEvents label56 As RenlevoControls.LabelNC
    Friend WithEvents label16 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline35 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC30 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline34 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC21 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline33 As RenlevoControls.HeadingUnderline
    Friend WithEvents label141 As RenlevoControls.LabelNC
    Friend WithEvents label144 As RenlevoControls.LabelNC
    Friend WithEvents btnTopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents panel1 As RenlevoControls.PanelNC
    Friend WithEvents label150 As RenlevoControls.LabelNC
    Friend WithEvents label149 As RenlevoControls.LabelNC
    Friend WithEvents label14 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC9 As RenlevoControls.PanelNC
    Friend WithEvents btnBottomLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboBottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNC11 As RenlevoControls.PanelNC
    Friend WithEvents btnRightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panel3 As RenlevoControls.PanelNC
    Friend WithEvents btnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents panelNC34 As RenlevoControls.PanelNC
    Friend WithEvents btnRightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnRightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNC35 As RenlevoControls.PanelNC
    Friend WithEvents btnTopRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTopRefLabFont As RenlevoControls.ButtonNC
End Class
End Namespace
