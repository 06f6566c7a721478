Namespace ZENDEZO
Partial NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitButtonMain As RenlevoControls.SplitButton
    Friend WithEvents ButtonOne As RenlevoControls.ButtonNC
    Friend WithEvents LabelOne As RenlevoControls.LabelNC
    Friend WithEvents LabelTwo As RenlevoControls.LabelNC
    Friend WithEvents LabelThree As RenlevoControls.LabelNC
    Friend WithEvents LabelFour As RenlevoControls.LabelNC
    Friend WithEvents LabelFive As RenlevoControls.LabelNC
    Friend WithEvents LabelSix As RenlevoControls.LabelNC
    Friend WithEvents LabelSeven As RenlevoControls.LabelNC
    Friend WithEvents PanelOne As RenlevoControls.PanelNC
    Friend WithEvents ButtonTwo As RenlevoControls.ButtonNC
    Friend WithEvents PanelTwo As RenlevoControls.PanelNC
    Friend WithEvents ButtonThree As RenlevoControls.ButtonNC
    Friend WithEvents TextBoxOne As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxTwo As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxThree As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBoxOne As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelEight As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxTwo As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxThree As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNine As RenlevoControls.LabelNC
    Friend WithEvents ButtonFour As RenlevoControls.ButtonNC
    Friend WithEvents PanelThree As RenlevoControls.PanelNC
    Friend WithEvents LabelTen As RenlevoControls.LabelNC
    Friend WithEvents LabelEleven As RenlevoControls.LabelNC
    Friend WithEvents TextBoxFour As RenlevoControls.TextBoxNC
    Friend WithEvents LabelTwelve As RenlevoControls.LabelNC
    Friend WithEvents TextBoxFive As RenlevoControls.TextBoxNC
    Friend WithEvents LabelThirteen As RenlevoControls.LabelNC
    Friend WithEvents LabelFourteen As RenlevoControls.LabelNC
    Friend WithEvents LabelFifteen As RenlevoControls.LabelNC
    Friend WithEvents SplitButtonSecond As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderlineOne As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelSixteen As RenlevoControls.LabelNC
    Friend WithEvents TextBoxSix As RenlevoControls.TextBoxNC
    Friend WithEvents ButtonFive As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSix As RenlevoControls.ButtonNC
    Friend WithEvents TabPageOne As System.Windows.Forms.TabPage
    Friend WithEvents PanelFour As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineTwo As RenlevoControls.HeadingUnderline
    Friend WithEvents ButtonSeven As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxOne As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxTwo As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxThree As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelFive As RenlevoControls.PanelNC
    Friend WithEvents LabelSeventeen As RenlevoControls.LabelNC
    Friend WithEvents LabelEighteen As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxFour As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderlineThree As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNineteen As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxOne As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelTwenty As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxTwo As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelSix As RenlevoControls.PanelNC
    Friend WithEvents PanelSeven As RenlevoControls.PanelNC
End Class
End Namespace
