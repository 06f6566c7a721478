Namespace ZENDEZO
Partial Class DendroFrm
  Inherits System.Windows.Forms.Form

  Friend WithEvents panelNC110 As RenlevoControls.PanelNC
  Friend WithEvents richTextBox_Notes As RichTextBox
  Friend WithEvents panelNC112 As RenlevoControls.PanelNC
  Friend WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
  Private WithEvents menu_File As System.Windows.Forms.ToolStripMenuItem
  Private WithEvents menu_File_New As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents toolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
  Private WithEvents menu_File_Load As System.Windows.Forms.ToolStripMenuItem
  Private WithEvents menu_File_Save As System.Windows.Forms.ToolStripMenuItem
  Private WithEvents mnuFile_15 As System.Windows.Forms.ToolStripSeparator
  Private WithEvents menu_File_OK As System.Windows.Forms.ToolStripMenuItem
  Private WithEvents menu_Help As System.Windows.Forms.ToolStripMenuItem
  Private WithEvents menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents panel_Help As RenlevoControls.PanelNC
  Friend WithEvents menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents btn_Help As RenlevoControls.ButtonOrange
  Friend WithEvents tabButton_17 As RenlevoControls.ButtonOrange
  Friend WithEvents tabPage_17 As System.Windows.Forms.TabPage
  Friend WithEvents tabButton_18 As RenlevoControls.ButtonOrange
  Friend WithEvents tabPanel_17 As RenlevoControls.PanelLabelTop
  Friend WithEvents tabPage_18 As System.Windows.Forms.TabPage
  Friend WithEvents tabPanel_18 As RenlevoControls.PanelLabelTop
  Friend WithEvents label150 As RenlevoControls.LabelNC
  Friend WithEvents label149 As RenlevoControls.LabelNC
  Friend WithEvents label14 As RenlevoControls.LabelNC
  Friend WithEvents tableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents btn_ExDetach As RenlevoControls.ButtonOrange
  Friend WithEvents check_GridBetweenX As RenlevoControls.CheckBoxNC
  Friend WithEvents panelNC154 As RenlevoControls.PanelNC
  Friend WithEvents btn_GridBetweenX As RenlevoControls.SplitButton
  Friend WithEvents labelNC75 As RenlevoControls.LabelNC
  Friend WithEvents spin_CutOff As RenlevoControls.SpinBoxNC
  Friend WithEvents panelNC189 As RenlevoControls.PanelNC
  Friend WithEvents panelNC199 As RenlevoControls.PanelNC
  Friend WithEvents btn_DendroLines As RenlevoControls.ButtonNC
  Friend WithEvents panelNC204 As RenlevoControls.PanelNC
  Friend WithEvents panelNC206 As RenlevoControls.PanelNC
  Friend WithEvents btn_DendroFills As RenlevoControls.ButtonNC
  Friend WithEvents check_DendroFill As RenlevoControls.CheckBoxNC
  Friend WithEvents check_DendroLines As RenlevoControls.CheckBoxNC
  Friend WithEvents headingUnderline40 As RenlevoControls.HeadingUnderline
  Friend WithEvents panelNC208 As RenlevoControls.PanelNC
  Friend WithEvents headingUnderline45 As RenlevoControls.HeadingUnderline
  Friend WithEvents headingLine14 As RenlevoControls.HeadingLine
  Friend WithEvents headingLine13 As RenlevoControls.HeadingLine
  Friend WithEvents headingLine12 As RenlevoControls.HeadingLine
  Friend WithEvents headingLine15 As RenlevoControls.HeadingLine
  Friend WithEvents panelNC12 As RenlevoControls.PanelNC
  Friend WithEvents headingUnderline48 As RenlevoControls.HeadingUnderline
End Class
End Namespace
