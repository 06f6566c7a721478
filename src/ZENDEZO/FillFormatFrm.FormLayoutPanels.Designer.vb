Namespace ZENDEZO
Partial Class FillFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelCurrent As RenlevoControls.PanelNC
    Friend WithEvents PanelFormat As RenlevoControls.PanelNC
    Friend WithEvents TabFormat As System.Windows.Forms.TabPage
    Friend WithEvents PanelHeader As RenlevoControls.PanelNC
    Friend WithEvents TabPreview As System.Windows.Forms.TabPage
    Friend WithEvents PanelBody As RenlevoControls.PanelNC
    Friend WithEvents TabOptions As System.Windows.Forms.TabPage
    Friend WithEvents PanelFooter As RenlevoControls.PanelNC
    Friend WithEvents PanelSidebar As RenlevoControls.PanelNC
    Friend WithEvents PanelToolbar As RenlevoControls.PanelNC
    Friend WithEvents PanelContent As RenlevoControls.PanelNC
    Friend WithEvents HeadingRule As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelSummary As RenlevoControls.PanelNC
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelSpacer As RenlevoControls.PanelNC
    Friend WithEvents NotesBox As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelPreview As RenlevoControls.PanelNC
    Friend WithEvents LabelTitle As RenlevoControls.LabelNC
    Friend WithEvents PanelTop As RenlevoControls.PanelNC
    Friend WithEvents LabelSubtitle As RenlevoControls.LabelNC
    Friend WithEvents PanelLeft As RenlevoControls.PanelNC
    Friend WithEvents LabelHint As RenlevoControls.LabelNC
    Friend WithEvents PanelRight As RenlevoControls.PanelNC
    Friend WithEvents LabelCaption As RenlevoControls.LabelNC
    Friend WithEvents PanelBottom As RenlevoControls.PanelNC
    Friend WithEvents LabelNote As RenlevoControls.LabelNC
    Friend WithEvents PanelLower As RenlevoControls.PanelNC
    Friend WithEvents LabelDetail As RenlevoControls.LabelNC
    Friend WithEvents PanelUpper As RenlevoControls.PanelNC
    Friend WithEvents LabelCode As RenlevoControls.LabelNC
    Friend WithEvents PanelInner As RenlevoControls.PanelNC
    Friend WithEvents LabelValue As RenlevoControls.LabelNC
    Friend WithEvents PanelOuter As RenlevoControls.PanelNC
    Friend WithEvents LabelUnit As RenlevoControls.LabelNC
    Friend WithEvents PanelHeaderBar As RenlevoControls.PanelNC
    Friend WithEvents LabelStatus As RenlevoControls.LabelNC
    Friend WithEvents PanelFilter As RenlevoControls.PanelNC
    Friend WithEvents LabelFilter As RenlevoControls.LabelNC
    Friend WithEvents PanelDetail As RenlevoControls.PanelNC
    Friend WithEvents LabelDescription As RenlevoControls.LabelNC
    Friend WithEvents PanelSecondary As RenlevoControls.PanelNC
    Friend WithEvents LabelSecondary As RenlevoControls.LabelNC
    Friend WithEvents PanelMiddle As RenlevoControls.PanelNC
    Friend WithEvents LabelMiddle As RenlevoControls.LabelNC
    Friend WithEvents PanelBase As RenlevoControls.PanelNC
    Friend WithEvents LabelBase As RenlevoControls.LabelNC
    Friend WithEvents PanelFooterBar As RenlevoControls.PanelNC
    Friend WithEvents LabelFooter As RenlevoControls.LabelNC
    Friend WithEvents PanelHeaderStrip As RenlevoControls.PanelNC
    Friend WithEvents LabelHeader As RenlevoControls.LabelNC
    Friend WithEvents PanelLeftEdge As RenlevoControls.PanelNC
    Friend WithEvents LabelRight As RenlevoControls.LabelNC
    Friend WithEvents PanelRightEdge As RenlevoControls.PanelNC
End Class
End Namespace
