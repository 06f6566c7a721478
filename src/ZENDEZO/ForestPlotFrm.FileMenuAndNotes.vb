' Declares the form's controls as WithEvents fields: a menu strip with File and Help items, a rich
' text box, two orientation radio buttons, a spin box, check boxes, buttons, tab pages and layout
' panels. WithEvents lets any method of this partial class handle their events with a Handles
' clause. Such handlers stay attached to whatever control object the field currently holds, even
' after it is reassigned.
Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	''' <summary>
	''' Friend fields like this one can be read and replaced by any code in the same assembly, not
	''' just by this form.
	''' </summary>
	Friend WithEvents labelNc61 As RenlevoControls.LabelNC
	Friend WithEvents comboShowLegend As RenlevoControls.ComboBoxNC
	Friend WithEvents panelNc110 As RenlevoControls.PanelNC
	Friend WithEvents richTextBoxNotes As System.Windows.Forms.RichTextBox
	Friend WithEvents panelNc112 As RenlevoControls.PanelNC
	''' <summary>
	''' Because the menu strip is Friend, code elsewhere in the assembly can still reach the Private
	''' menu items through its Items collection.
	''' </summary>
	Friend WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
	''' <summary>
	''' The File and Help menu items from here on are Private, so only this class can name them
	''' directly.
	''' </summary>
	Private WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents menuFileNew As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Private WithEvents menuFileLoad As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents menuFileSave As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents mnuFile15 As System.Windows.Forms.ToolStripSeparator
	Private WithEvents menuFileOk As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents panelHelp As RenlevoControls.PanelNC
	''' <summary>
	''' Unlike the other File menu items, this one is Friend and can be reached from outside the
	''' class.
	''' </summary>
	Friend WithEvents menuFileCancel As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents btnHelp As RenlevoControls.ButtonOrange
	Friend WithEvents panelNc160 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline55 As RenlevoControls.HeadingUnderline
	Friend WithEvents spinNumGrp2s As RenlevoControls.SpinBoxNC
	Friend WithEvents labelNc76 As RenlevoControls.LabelNC
	Friend WithEvents tabButton17 As RenlevoControls.ButtonOrange
	Friend WithEvents tabPage17Alt As System.Windows.Forms.TabPage
	Friend WithEvents tabButton18 As RenlevoControls.ButtonOrange
	Friend WithEvents tabPanel17 As RenlevoControls.PanelLabelTop
	Friend WithEvents tabPage18Alt As System.Windows.Forms.TabPage
	Friend WithEvents tabPanel18 As RenlevoControls.PanelLabelTop
	Friend WithEvents label150 As RenlevoControls.LabelNC
	Friend WithEvents label149 As RenlevoControls.LabelNC
	Friend WithEvents label14 As RenlevoControls.LabelNC
	Friend WithEvents radioOrientHort As RenlevoControls.RadioButtonNC
	Friend WithEvents radioOrientVert As RenlevoControls.RadioButtonNC
	Friend WithEvents panelNc152 As RenlevoControls.PanelNC
	Friend WithEvents panelNc145 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline23 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNc187 As RenlevoControls.PanelNC
	Friend WithEvents panelNc189 As RenlevoControls.PanelNC
	Friend WithEvents panelNc199 As RenlevoControls.PanelNC
	Friend WithEvents checkSymbolLine As RenlevoControls.CheckBoxNC
	Friend WithEvents btnErrorBarLine As RenlevoControls.ButtonNC
	Friend WithEvents panelNc204 As RenlevoControls.PanelNC
	Friend WithEvents checkSymbol As RenlevoControls.CheckBoxNC
	Friend WithEvents btnBarSymbol As RenlevoControls.ButtonNC
	Friend WithEvents headingUnderline40 As RenlevoControls.HeadingUnderline

#End Region

End Class
End Namespace
