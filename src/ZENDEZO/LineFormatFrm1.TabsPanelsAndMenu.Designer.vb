Namespace ZENDEZO
Partial Public NotInheritable Class LineFormatFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC

    Friend WithEvents Panel_SingleLineFormat As RenlevoControls.PanelNC

    Friend WithEvents Panel_MultipleLineFormat As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline

    Friend WithEvents PanelNC10 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC11 As RenlevoControls.PanelNC
    Friend WithEvents Spin_AddEnd As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents Spin_AddStart As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC8 As RenlevoControls.LabelNC
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox

    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents Radio_MultipleLines As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_SingleLine As RenlevoControls.RadioButtonNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_ChangeAll As RenlevoControls.ButtonNC

    Friend WithEvents Radio_SingleStyleWGroupFills As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel_SingleStyleWGroupFills As RenlevoControls.PanelNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents Btn_Line101 As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelMenuStrip As RenlevoControls.PanelNC
    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ResetLinesDefaults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_LoadLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_SaveLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_LoadFills As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_SaveFills As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_CopyToDefaults As RenlevoControls.ButtonNC
    Friend WithEvents Menu_LoadFactory As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
