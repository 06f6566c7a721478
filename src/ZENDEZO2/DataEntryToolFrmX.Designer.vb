Namespace ZENDEZO
Partial Public Class DataEntryToolFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonOne As RenlevoControls.ButtonNC
    Friend WithEvents ButtonTwo As RenlevoControls.ButtonNC
    Friend WithEvents PanelFormBack As RenlevoControls.PanelFormBack
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonThree As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFour As RenlevoControls.ButtonNC
    Friend WithEvents SearchTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents ButtonFive As RenlevoControls.ButtonNC
    Friend WithEvents SpreadGrid As FarPoint.Win.Spread.FpSpread
    Friend WithEvents GridSheet As FarPoint.Win.Spread.SheetView
    Private WithEvents ShadowBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents RowContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents SearchButton As RenlevoControls.ButtonNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents NextButton As RenlevoControls.ButtonNC
    Friend WithEvents PreviousButton As RenlevoControls.ButtonNC
    Friend WithEvents HelpToolTip As RenlevoControls.ToolTipNC
    Friend WithEvents ConfirmButton As RenlevoControls.ButtonOrange
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents CurvedFramePanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents FilterComboBox As RenlevoControls.ComboBoxNC

End Class
End Namespace
