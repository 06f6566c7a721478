Namespace ZENDEZO
Partial Class DendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabPanel_3 As RenlevoControls.PanelLabelTop
    Friend WithEvents check_MajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents check_MajorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents check_MinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents check_MinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents check_TickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents check_TickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents check_BottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents check_TopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents check_TickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents check_TickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents check_MajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents check_MajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents check_TopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC19 As RenlevoControls.PanelNC
    Friend WithEvents btn_LeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btn_BottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btn_Line2Vert As RenlevoControls.SplitButton
    Friend WithEvents btn_Line1Vert As RenlevoControls.SplitButton
    Friend WithEvents btn_GridMinorV As RenlevoControls.SplitButton
    Friend WithEvents btn_GridMajorV As RenlevoControls.SplitButton
    Friend WithEvents btn_Line2Hort As RenlevoControls.SplitButton
    Friend WithEvents btn_Line1Hort As RenlevoControls.SplitButton
    Friend WithEvents btn_GridMajorH As RenlevoControls.SplitButton
    Friend WithEvents panelNC27 As RenlevoControls.PanelNC
    Friend WithEvents panelNC17 As RenlevoControls.PanelNC
    Friend WithEvents btn_LayoutGrpLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents btn_LayoutNumLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents btn_TitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btn_TitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btn_TitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btn_TitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btn_LayoutNumTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents btn_LayoutGrpTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents btn_LegendShift As RenlevoControls.ButtonNC
    Friend WithEvents panel1 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC9 As RenlevoControls.PanelNC
    Friend WithEvents btn_LayoutGrpLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents combo_BottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_BottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNC11 As RenlevoControls.PanelNC
    Friend WithEvents btn_LayoutNumLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents combo_RightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_RightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panel3 As RenlevoControls.PanelNC
    Friend WithEvents btn_RightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btn_TopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents panelNC34 As RenlevoControls.PanelNC
    Friend WithEvents btn_LayoutNumTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents btn_RightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNC35 As RenlevoControls.PanelNC
    Friend WithEvents btn_LayoutGrpTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents btn_TopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btn_RightMinorTick As RenlevoControls.ButtonNC
End Class
End Namespace
