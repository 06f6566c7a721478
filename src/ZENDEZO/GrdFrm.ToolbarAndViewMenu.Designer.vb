Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
      Inherits System.Windows.Forms.Form

   Friend WithEvents windowSeparator54 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents helpButton As RenlevoControls.ButtonOrange
   Friend WithEvents newButton As RenlevoControls.ButtonOrange
   Friend WithEvents panel224 As RenlevoControls.PanelNC
   Friend WithEvents openButton As RenlevoControls.ButtonOrange
   Friend WithEvents lastButton As RenlevoControls.ButtonOrange
   Friend WithEvents saveButton As RenlevoControls.ButtonOrange
   Friend WithEvents navWindowButton As RenlevoControls.ButtonOrange
   Friend WithEvents panel3 As RenlevoControls.PanelNC
   Friend WithEvents editViButton As RenlevoControls.ButtonOrange
   Friend WithEvents panel11 As RenlevoControls.PanelNC
   Friend WithEvents panel13 As RenlevoControls.PanelNC
   Friend WithEvents panel215 As RenlevoControls.PanelNC
   Friend WithEvents toolStrip As System.Windows.Forms.ToolStrip
   Friend WithEvents cutToolButton As System.Windows.Forms.ToolStripButton
   Friend WithEvents copyToolButton As System.Windows.Forms.ToolStripButton
   Friend WithEvents pasteToolButton As System.Windows.Forms.ToolStripButton
   Friend WithEvents undoToolButton As System.Windows.Forms.ToolStripButton
   Friend WithEvents redoToolButton As System.Windows.Forms.ToolStripButton
   Friend WithEvents editButtonsCoverPanel As RenlevoControls.PanelNC
   Friend WithEvents fillButton As RenlevoControls.ButtonOrange
   Friend WithEvents sortButton As RenlevoControls.ButtonOrange
   Friend WithEvents outputButton As RenlevoControls.ButtonOrange
   Friend WithEvents outputGalleryButton As RenlevoControls.ButtonOrange
   Friend WithEvents editBarCurvedPanel As RenlevoControls.PanelCurvedNC
   Friend WithEvents panel5 As RenlevoControls.PanelNC
   Friend WithEvents panel10 As RenlevoControls.PanelNC
   Friend WithEvents curvedPanel3 As RenlevoControls.PanelCurvedNC
   Friend WithEvents panel16 As RenlevoControls.PanelNC
   Friend WithEvents panel12 As RenlevoControls.PanelNC
   Friend WithEvents viewMenu As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents viewSeparator1 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents fileOptionsItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents optionsSeparator51 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents viewVarInfoItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents viewRotateViViewItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents viewSeparator55 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents viewToolbarItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents viewBottomBarItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents viewSeparator56 As System.Windows.Forms.ToolStripSeparator
   Private WithEvents viewZoomMenu As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
