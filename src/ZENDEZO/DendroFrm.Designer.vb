Namespace ZENDEZO
Partial Class DendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SideSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents AccentBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents HeaderPanel2 As RenlevoControls.PanelNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents NewButton As RenlevoControls.ButtonOrange
    Friend WithEvents OpenButton As RenlevoControls.ButtonOrange
    Friend WithEvents DeleteButton As RenlevoControls.ButtonOrange
    Friend WithEvents ExportButton As RenlevoControls.ButtonOrange
    Friend WithEvents ImportButton As RenlevoControls.ButtonOrange
    Friend WithEvents RefreshButton As RenlevoControls.ButtonOrange
    Friend WithEvents ZoomInButton As RenlevoControls.ButtonOrange
    Friend WithEvents ZoomOutButton As RenlevoControls.ButtonOrange
    Friend WithEvents UndoButton As RenlevoControls.ButtonOrange
    Friend WithEvents RedoButton As RenlevoControls.ButtonOrange
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents FirstTab As System.Windows.Forms.TabPage
    Friend WithEvents TitleLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SecondTab As System.Windows.Forms.TabPage
    Friend WithEvents SubtitlePanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ThirdTab As System.Windows.Forms.TabPage
    Friend WithEvents NotesPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents FourthTab As System.Windows.Forms.TabPage
    Friend WithEvents StatusPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents FifthTab As System.Windows.Forms.TabPage
    Friend WithEvents FooterLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SixthTab As System.Windows.Forms.TabPage
    Friend WithEvents DetailPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SeventhTab As System.Windows.Forms.TabPage
    Friend WithEvents SummaryPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents EighthTab As System.Windows.Forms.TabPage
    Friend WithEvents ListPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents NinthTab As System.Windows.Forms.TabPage
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents HelpTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents AccentTopPanel As RenlevoControls.PanelBlueTop
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
    Friend WithEvents HeadingRule As RenlevoControls.HeadingLine
    Friend WithEvents PrimaryUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SecondaryUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
    Friend WithEvents FooterLabel As RenlevoControls.LabelNC
    Friend WithEvents FilterCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents SortCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
End Class
End Namespace
