Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SecondarySplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanel As PanelBlueBorder
    Friend WithEvents NcPanel As PanelNC
    Friend WithEvents SecondBlueBorderPanel As PanelBlueBorder
    Friend WithEvents SecondNcPanel As PanelNC
    Friend WithEvents ButtonNc As ButtonNC
    Friend WithEvents SecondButtonNc As ButtonNC
    Friend OrangeButton As ButtonOrange
    Friend WithEvents SecondOrangeButton As ButtonOrange
    Friend WithEvents ThirdOrangeButton As ButtonOrange
    Friend WithEvents FourthOrangeButton As ButtonOrange
    Friend WithEvents FifthOrangeButton As ButtonOrange
    Friend WithEvents SixthOrangeButton As ButtonOrange
    Friend WithEvents SeventhOrangeButton As ButtonOrange
    Friend WithEvents ContourTabControl As System.Windows.Forms.TabControl
    Friend WithEvents FirstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel As PanelLabelTop
    Friend WithEvents SecondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SecondLabelTopPanel As PanelLabelTop
    Friend WithEvents ThirdTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ThirdLabelTopPanel As PanelLabelTop
    Friend WithEvents FourthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents FifthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents FourthLabelTopPanel As PanelLabelTop
    Friend WithEvents FifthLabelTopPanel As PanelLabelTop
    Friend WithEvents ThirdNcPanel As PanelNC
    Friend WithEvents FourthNcPanel As PanelNC
    Friend WithEvents BlueTopPanel As PanelBlueTop
    Friend WithEvents LabelNc As LabelNC
    Friend WithEvents SecondLabelNc As LabelNC
    Friend WithEvents HeadingLine As HeadingLine
    Friend WithEvents HeadingUnderline As HeadingUnderline
    Friend WithEvents SecondHeadingUnderline As HeadingUnderline
    Friend WithEvents ThirdLabelNc As LabelNC
    Friend WithEvents FourthLabelNc As LabelNC
    Friend WithEvents ComboBoxNc As ComboBoxNC
    Friend WithEvents SecondComboBoxNc As ComboBoxNC
    Friend WithEvents FifthLabelNc As LabelNC
    Friend WithEvents FifthNcPanel As PanelNC
    Friend WithEvents CheckBoxNc As CheckBoxNC
    Friend WithEvents SecondCheckBoxNc As CheckBoxNC
    Friend WithEvents ThirdComboBoxNc As ComboBoxNC
    Friend WithEvents ThirdButtonNc As ButtonNC
    Friend WithEvents SixthNcPanel As PanelNC
    Friend WithEvents ThirdCheckBoxNc As CheckBoxNC
    Friend WithEvents FourthCheckBoxNc As CheckBoxNC
    Friend WithEvents FourthComboBoxNc As ComboBoxNC
    Friend WithEvents FourthButtonNc As ButtonNC
    Friend WithEvents FifthComboBoxNc As ComboBoxNC
End Class
End Namespace
