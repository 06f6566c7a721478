Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackground As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents InnerSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents AccentBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents SecondaryBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents PrimaryButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondaryButton As RenlevoControls.ButtonNC
    Friend WithEvents AcceptButton As RenlevoControls.ButtonOrange
    Friend WithEvents CancelButton As RenlevoControls.ButtonOrange
    Friend WithEvents ExportButton As RenlevoControls.ButtonOrange
    Friend WithEvents PrintButton As RenlevoControls.ButtonOrange
    Friend WithEvents ResetButton As RenlevoControls.ButtonOrange
    Friend WithEvents RefreshButton As RenlevoControls.ButtonOrange
    Friend WithEvents HelpButton As RenlevoControls.ButtonOrange
    Friend WithEvents BrowseButton As RenlevoControls.ButtonOrange
    Friend WithEvents SaveButton As RenlevoControls.ButtonOrange
    Friend WithEvents CloseButton As RenlevoControls.ButtonOrange
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents FirstTab As System.Windows.Forms.TabPage
    Friend WithEvents HeaderPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SecondTab As System.Windows.Forms.TabPage
    Friend WithEvents SubHeaderPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ThirdTab As System.Windows.Forms.TabPage
    Friend WithEvents FooterPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents FourthTab As System.Windows.Forms.TabPage
    Friend WithEvents LeftLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents FifthTab As System.Windows.Forms.TabPage
    Friend WithEvents RightLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SixthTab As System.Windows.Forms.TabPage
    Friend WithEvents CaptionPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SeventhTab As System.Windows.Forms.TabPage
    Friend WithEvents NoteLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents EighthTab As System.Windows.Forms.TabPage
    Friend WithEvents DetailLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents NinthTab As System.Windows.Forms.TabPage
    Friend WithEvents ValueLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents GridPanel As RenlevoControls.PanelNC
    Friend WithEvents HintTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents AccentHeaderPanel As RenlevoControls.PanelBlueTop
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents UnitLabel As RenlevoControls.LabelNC
    Friend WithEvents TopRule As RenlevoControls.HeadingLine
    Friend WithEvents TopUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents BottomUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
    Friend WithEvents DendroCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents GroupCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents NoteLabel As RenlevoControls.LabelNC

End Class
End Namespace
