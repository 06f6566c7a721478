Namespace ZENDEZO
Partial Class DendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_RightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btn_BottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btn_TitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents combo_TitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_TitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents btn_TitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents combo_TitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_TitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents check_TitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents check_TitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btn_TitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents combo_TitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_TitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents btn_TitleLeft1Shift As RenlevoControls.ButtonNC
    Friend WithEvents combo_TitleLeft1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_TitleLeft1Font As RenlevoControls.ButtonNC
    Friend WithEvents check_TitleLeft1 As RenlevoControls.CheckBoxNC
    Friend WithEvents check_TitleLeft2 As RenlevoControls.CheckBoxNC
    Friend WithEvents panel12 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents label146 As RenlevoControls.LabelNC
    Friend WithEvents label151 As RenlevoControls.LabelNC
    Friend WithEvents label160 As RenlevoControls.LabelNC
    Friend WithEvents label161 As RenlevoControls.LabelNC
    Friend WithEvents spin_BorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spin_BorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spin_BorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spin_BorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents tabButton_12 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage_12 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel_12 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNC40 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC29 As RenlevoControls.LabelNC
    Friend WithEvents labelNC30 As RenlevoControls.LabelNC
    Friend WithEvents labelNC31 As RenlevoControls.LabelNC
    Friend WithEvents labelNC34 As RenlevoControls.LabelNC
    Friend WithEvents panelNC10 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC6 As RenlevoControls.LabelNC
    Friend WithEvents panelNC37 As RenlevoControls.PanelNC
    Friend WithEvents panelNC32 As RenlevoControls.PanelNC
    Friend WithEvents panelNC31 As RenlevoControls.PanelNC
    Friend WithEvents panelNC28 As RenlevoControls.PanelNC
    Friend WithEvents panelNC15 As RenlevoControls.PanelNC
    Friend WithEvents panelNC8 As RenlevoControls.PanelNC
    Friend WithEvents panelNC39 As RenlevoControls.PanelNC
    Friend WithEvents panelNC38 As RenlevoControls.PanelNC
    Friend WithEvents panelNC36 As RenlevoControls.PanelNC
    Friend WithEvents panelNC26 As RenlevoControls.PanelNC
    Friend WithEvents panelNC25 As RenlevoControls.PanelNC
    Friend WithEvents panelNC14 As RenlevoControls.PanelNC
    Friend WithEvents panelNC44 As RenlevoControls.PanelNC

End Class
End Namespace
