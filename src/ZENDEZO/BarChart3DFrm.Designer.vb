Namespace ZENDEZO
Partial Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ClickableOrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents SpinBoxFirst As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSecond As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelFirst As RenlevoControls.LabelNC
    Friend WithEvents LabelSecond As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxFirst As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonFirst As RenlevoControls.ButtonNC
    Friend WithEvents PanelFirst As RenlevoControls.PanelNC
    Friend WithEvents ButtonSecond As RenlevoControls.ButtonNC
    Friend WithEvents ButtonThird As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxSecond As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonFourth As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxThird As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxFourth As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderlineFirst As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelSecond As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineSecond As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLineFirst As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLineSecond As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLineThird As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLineFourth As RenlevoControls.HeadingLine
    Friend WithEvents PanelThird As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineThird As RenlevoControls.HeadingUnderline
    Friend WithEvents SplitButtonMain As RenlevoControls.SplitButton
    Friend WithEvents ComboBoxFirst As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelFourth As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineFourth As RenlevoControls.HeadingUnderline
    Friend WithEvents RadioButtonFirst As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSecond As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelFifth As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineFifth As RenlevoControls.HeadingUnderline
    Friend WithEvents RadioButtonThird As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFourth As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelSixth As RenlevoControls.PanelNC
    Friend WithEvents PanelSeventh As RenlevoControls.PanelNC
    Friend WithEvents ButtonOrangeFirst As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrangeSecond As RenlevoControls.ButtonOrange
    Friend WithEvents TabPageMain As TabPage
    Friend WithEvents PanelEighth As RenlevoControls.PanelNC
    Friend WithEvents PanelNinth As RenlevoControls.PanelNC
    Friend WithEvents ComboBoxSecond As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelThird As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxThird As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelFourth As RenlevoControls.LabelNC
    Friend WithEvents LabelFifth As RenlevoControls.LabelNC
    Friend WithEvents RadioButtonFifth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSixth As RenlevoControls.RadioButtonNC
    Friend WithEvents HeadingUnderlineSixth As RenlevoControls.HeadingUnderline
    Friend WithEvents CheckBoxFifth As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelTenth As RenlevoControls.PanelNC
    Friend WithEvents LabelSixth As RenlevoControls.LabelNC
    Friend WithEvents PanelEleventh As RenlevoControls.PanelNC
    Friend WithEvents LabelSeventh As RenlevoControls.LabelNC
    Friend WithEvents RadioButtonSeventh As RenlevoControls.RadioButtonNC
End Class
End Namespace
