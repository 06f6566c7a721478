Namespace ZENDEZO
Partial Class LineFormatFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ReserveSplitButton As RenlevoControls.SplitButton
    Friend WithEvents FirstSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SecondSplitButton As RenlevoControls.SplitButton
    Friend WithEvents ThirdSplitButton As RenlevoControls.SplitButton
    Friend WithEvents FourthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents FirstLabel As Label
    Friend WithEvents SecondLabel As Label
    Friend WithEvents ThirdLabel As Label
    Friend WithEvents FourthLabel As Label
    Friend WithEvents FifthLabel As Label
    Friend WithEvents SixthLabel As Label
    Friend WithEvents SeventhLabel As Label
    Friend WithEvents EighthLabel As Label
    Friend WithEvents NinthLabel As Label
    Friend WithEvents TenthLabel As Label
    Friend WithEvents EleventhLabel As Label
    Friend WithEvents TwelfthLabel As Label
    Friend WithEvents ThirteenthLabel As Label
    Friend WithEvents FourteenthLabel As Label
    Friend WithEvents FifteenthLabel As Label
    Friend WithEvents SixteenthLabel As Label
    Friend WithEvents FifthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SixthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SeventhSplitButton As RenlevoControls.SplitButton
    Friend WithEvents EighthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents NinthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents TenthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents EleventhSplitButton As RenlevoControls.SplitButton
    Friend WithEvents TwelfthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents ThirteenthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents FourteenthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents FifteenthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SixteenthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SeventeenthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents EighteenthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents NineteenthSplitButton As RenlevoControls.SplitButton
    Friend WithEvents TwentiethSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SeventeenthLabel As Label
    Friend WithEvents EighteenthLabel As Label
    Friend WithEvents NineteenthLabel As Label
    Friend WithEvents TwentiethLabel As Label
    Friend WithEvents TwentyFirstLabel As Label
    Friend WithEvents TwentySecondLabel As Label
    Friend WithEvents TwentyThirdLabel As Label
    Friend WithEvents TwentyFourthLabel As Label
    Friend WithEvents RefreshTimer As Timer
    Friend WithEvents HeadingUnderlineControl As RenlevoControls.HeadingUnderline
    Friend WithEvents MainTabControl As RenlevoControls.TabControlNC
    Friend WithEvents FirstTabPage As TabPage
    Friend WithEvents SecondTabPage As TabPage
    Friend WithEvents FirstPanel As RenlevoControls.PanelNC
    Friend WithEvents SecondPanel As RenlevoControls.PanelNC
    Friend WithEvents ThirdTabPage As TabPage
    Friend WithEvents ThirdPanel As RenlevoControls.PanelNC
End Class
End Namespace
