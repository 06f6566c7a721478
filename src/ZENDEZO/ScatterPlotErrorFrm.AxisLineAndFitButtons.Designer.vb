Namespace ZENDEZO
Partial Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents checkMinorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC19 As RenlevoControls.PanelNC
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
    Friend WithEvents btnLinRegYXLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnHMean As RenlevoControls.ButtonNC
    Friend WithEvents btnVMean As RenlevoControls.ButtonNC
    Friend WithEvents btnConnect As RenlevoControls.ButtonNC
    Friend WithEvents btnSpline As RenlevoControls.ButtonNC
    Friend WithEvents btnMedSmooth As RenlevoControls.ButtonNC
    Friend WithEvents btnLOESS As RenlevoControls.ButtonNC
    Friend WithEvents btnPolyLine As RenlevoControls.ButtonNC
    Friend WithEvents btnCLLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnPLLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnResidsFmt As RenlevoControls.ButtonNC
    Friend WithEvents headingLinReg As RenlevoControls.HeadingUnderline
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
#End Region

End Class
End Namespace
