Namespace ZENDEZO
Partial Class QCPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Friend WithEvents CheckTickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckMajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckMajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckMinorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckMinorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNc19 As RenlevoControls.PanelNC
    Friend WithEvents BtnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents BtnBottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents BtnLine2Vert As RenlevoControls.SplitButton
    Friend WithEvents BtnLine1Vert As RenlevoControls.SplitButton
    Friend WithEvents BtnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents BtnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents BtnLine2Hort As RenlevoControls.SplitButton
    Friend WithEvents BtnLine1Hort As RenlevoControls.SplitButton
    Friend WithEvents BtnGridMinorH As RenlevoControls.SplitButton
    Friend WithEvents BtnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents PanelNc27 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc17 As RenlevoControls.PanelNC
    Friend WithEvents BtnTopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnLeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents BtnLeftRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnBottomRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents Label150 As RenlevoControls.LabelNC
    Friend WithEvents Label149 As RenlevoControls.LabelNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc9 As RenlevoControls.PanelNC
    Friend WithEvents BtnBottomLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents ComboBottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNc11 As RenlevoControls.PanelNC
    Friend WithEvents BtnRightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents ComboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents BtnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents BtnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents PanelNc34 As RenlevoControls.PanelNC
    Friend WithEvents BtnRightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnRightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNc35 As RenlevoControls.PanelNC
    Friend WithEvents BtnTopRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTopRefLabFont As RenlevoControls.ButtonNC
#End Region
End Class
End Namespace
