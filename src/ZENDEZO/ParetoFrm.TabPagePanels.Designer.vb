Namespace ZENDEZO
Partial Class ParetoFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBoxNc As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNc As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNc1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNc1 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc1 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc2 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc3 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc4 As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxNc1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc4 As RenlevoControls.SpinBoxNC
    Friend WithEvents ButtonOrange1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PanelLabelTop1 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNc2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc5 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc6 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc7 As RenlevoControls.LabelNC
    Friend WithEvents PanelNc3 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc8 As RenlevoControls.LabelNC
    Friend WithEvents PanelNc4 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc5 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc7 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc8 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc10 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc12 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc13 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc14 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc15 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc16 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc18 As RenlevoControls.PanelNC
    Friend WithEvents ButtonOrange2 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange3 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PanelLabelTop2 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelLabelTop3 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelLabelTop4 As RenlevoControls.PanelLabelTop
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc20 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc21 As RenlevoControls.PanelNC
End Class
End Namespace
