Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents panel33 As RenlevoControls.PanelNC
    Friend WithEvents checkBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNC6 As RenlevoControls.ComboBoxNC
    Friend WithEvents button1 As RenlevoControls.ButtonNC
    Friend WithEvents panel35 As RenlevoControls.PanelNC
    Friend WithEvents checkBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNC7 As RenlevoControls.ComboBoxNC
    Friend WithEvents button10 As RenlevoControls.ButtonNC
    Friend WithEvents combo_Legend As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_LegendFont As RenlevoControls.ButtonNC
    Friend WithEvents btn_TitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents check_Legend As RenlevoControls.CheckBoxNC
    Friend WithEvents check_TitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents btn_TitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents btn_TitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents combo_TitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents check_TitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents combo_TitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents combo_TitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents check_TitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents check_TitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents combo_TitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_TitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents btn_InteriorFill As RenlevoControls.SplitButton
    Friend WithEvents btn_BackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents check_MajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents check_Line1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents check_Line2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents check_MajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents check_Line1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents check_MinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents check_Line2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC7 As RenlevoControls.PanelNC
    Friend WithEvents btn_LeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents combo_LeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_TopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents combo_TopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents check_BottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents check_RightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents check_LeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents panel50 As RenlevoControls.PanelNC
    Friend WithEvents check_RightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents check_LeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents btn_TopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btn_LeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btn_LeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btn_LeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btn_BottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents tabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents tabButton_11 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel_5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage_3 As System.Windows.Forms.TabPage
#End Region


End Class
End Namespace
