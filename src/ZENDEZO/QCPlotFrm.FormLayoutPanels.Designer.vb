Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As PanelFormBack
    Friend WithEvents OuterSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents InnerSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanel As PanelBlueBorder
    Friend WithEvents NcPanel As PanelNC
    Friend WithEvents SecondBlueBorderPanel As PanelBlueBorder
    Friend WithEvents SecondNcPanel As PanelNC
    Friend WithEvents NcButton As ButtonNC
    Friend WithEvents SecondNcButton As ButtonNC
    Friend WithEvents OrangeButton As ButtonOrange
    Friend WithEvents SecondOrangeButton As ButtonOrange
    Friend WithEvents ThirdOrangeButton As ButtonOrange
    Friend WithEvents FourthOrangeButton As ButtonOrange
    Friend WithEvents FifthOrangeButton As ButtonOrange
    Friend WithEvents SixthOrangeButton As ButtonOrange
    Friend WithEvents SeventhOrangeButton As ButtonOrange
    Friend WithEvents EighthOrangeButton As ButtonOrange
    Friend WithEvents NinthOrangeButton As ButtonOrange
    Friend WithEvents TenthOrangeButton As ButtonOrange
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents FirstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanel2 As PanelLabelTop
    Friend WithEvents SecondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SecondTopLabelPanel As PanelLabelTop
    Friend WithEvents ThirdTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ThirdTopLabelPanel As PanelLabelTop
    Friend WithEvents FourthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents FourthTopLabelPanel As PanelLabelTop
    Friend WithEvents FifthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SixthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SeventhTopLabelPanel As PanelLabelTop
    Friend WithEvents EighthTopLabelPanel As PanelLabelTop
    Friend WithEvents ThirdNcPanel As PanelNC
    Friend WithEvents BlueTopPanel As PanelBlueTop
    Friend WithEvents NcLabel As LabelNC
    Friend WithEvents SecondNcLabel As LabelNC
    Friend WithEvents MainHeadingLine As HeadingLine
    Friend WithEvents MainHeadingUnderline As HeadingUnderline
    Friend WithEvents SecondHeadingUnderline As HeadingUnderline
    Friend WithEvents ThirdNcLabel As LabelNC
    Friend WithEvents FourthNcLabel As LabelNC
    Friend WithEvents NcComboBox As ComboBoxNC
    Friend WithEvents SecondNcComboBox As ComboBoxNC
    Friend WithEvents FifthNcLabel As LabelNC
    Friend WithEvents FourthNcPanel As PanelNC
    Friend WithEvents NcCheckBox As CheckBoxNC
    Friend WithEvents SecondNcCheckBox As CheckBoxNC
    Friend WithEvents ThirdNcComboBox As ComboBoxNC
    Friend WithEvents ThirdNcButton As ButtonNC
    Friend WithEvents FifthNcPanel As PanelNC
    Friend WithEvents ThirdNcCheckBox As CheckBoxNC

End Class
End Namespace
