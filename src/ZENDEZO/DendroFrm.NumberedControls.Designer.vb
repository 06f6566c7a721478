Namespace ZENDEZO
Partial Class DendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBoxPrimary As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonFirst As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxFirst As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelFirst As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxFirst As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxSecond As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSecond As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxSecond As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxThird As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelThird As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxThird As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxFourth As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxFourth As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelFirst As RenlevoControls.LabelNC
    Friend WithEvents CheckedListFirst As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListSecond As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListThird As System.Windows.Forms.CheckedListBox
    Friend WithEvents LabelSecond As RenlevoControls.LabelNC
    Friend WithEvents CheckedListFourth As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListFifth As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListSixth As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelFourth As RenlevoControls.PanelNC
    Friend WithEvents PanelFifth As RenlevoControls.PanelNC
    Friend WithEvents TextBoxFirst As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxFifth As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonSecond As RenlevoControls.ButtonNC
    Friend WithEvents ButtonThird As RenlevoControls.ButtonNC
    Friend WithEvents PanelSixth As RenlevoControls.PanelNC
    Friend WithEvents ButtonFourth As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFifth As RenlevoControls.ButtonNC
    Friend WithEvents TextBoxSecond As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxSixth As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSeventh As RenlevoControls.PanelNC
    Friend WithEvents ButtonSixth As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSeventh As RenlevoControls.ButtonNC
    Friend WithEvents TextBoxThird As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxSeventh As RenlevoControls.CheckBoxNC
    Friend WithEvents MainTimer As System.Windows.Forms.Timer
    Friend WithEvents PanelEighth As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineFirst As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelThird As RenlevoControls.LabelNC
    Friend WithEvents LabelFourth As RenlevoControls.LabelNC
    Friend WithEvents LabelFifth As RenlevoControls.LabelNC
    Friend WithEvents LabelSixth As RenlevoControls.LabelNC
    Friend WithEvents LabelSeventh As RenlevoControls.LabelNC
    Friend WithEvents LabelEighth As RenlevoControls.LabelNC
    Friend WithEvents LabelNinth As RenlevoControls.LabelNC
    Friend WithEvents LabelTenth As RenlevoControls.LabelNC
    Friend WithEvents LabelEleventh As RenlevoControls.LabelNC
    Friend WithEvents TabControlMain As RenlevoControls.TabControlNC
    Friend WithEvents TabPageFirst As System.Windows.Forms.TabPage
    Friend WithEvents PanelNinth As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineSecond As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPageSecond As System.Windows.Forms.TabPage
    Friend WithEvents LabelTwelfth As RenlevoControls.LabelNC
End Class
End Namespace
