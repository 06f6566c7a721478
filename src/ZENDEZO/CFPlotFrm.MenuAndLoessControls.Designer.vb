Imports RenlevoControls

Namespace ZENDEZO
	Partial NotInheritable Class CFPlotFrm
		Inherits System.Windows.Forms.Form

        Friend WithEvents btnDetach As ButtonNC
        Friend WithEvents labelNC61 As LabelNC
        Friend WithEvents dropDownShowLegend As ComboBoxNC
        Friend WithEvents panelNC110 As PanelNC
        Friend WithEvents richTextBoxNotes As RichTextBox
        Friend WithEvents panelNC112 As PanelNC
        Friend WithEvents menuStrip1 As MenuStrip
        Private WithEvents menuFile As ToolStripMenuItem
        Private WithEvents menuFileNew As ToolStripMenuItem
        Friend WithEvents toolStripMenuItem1 As ToolStripSeparator
        Private WithEvents menuFileLoad As ToolStripMenuItem
        Private WithEvents menuFileSave As ToolStripMenuItem
        Private WithEvents mnuFile15 As ToolStripSeparator
        Private WithEvents menuFileOk As ToolStripMenuItem
        Private WithEvents menuHelp As ToolStripMenuItem
        Private WithEvents menuHelpPlot As ToolStripMenuItem
        Friend WithEvents panelHelp As PanelNC
        Friend WithEvents menuFileCancel As ToolStripMenuItem
        Friend WithEvents btnHelp As ButtonOrange
        Friend WithEvents btnSymbols As ButtonNC
        Friend WithEvents panelSymbols As PanelNC
        Friend WithEvents headingUnderline31 As HeadingUnderline
        Friend WithEvents headingLine9 As HeadingLine
        Friend WithEvents headingLine8 As HeadingLine
        Friend WithEvents headingLine7 As HeadingLine
        Friend WithEvents headingLine6 As HeadingLine
        Friend WithEvents headingLine5 As HeadingLine
        Friend WithEvents btnLeftRefLabFormat As ButtonNC
        Friend WithEvents btnRightRefLabFormat As ButtonNC
        Friend WithEvents btnTopRefLabFormat As ButtonNC
        Friend WithEvents btnBottomRefLabFormat As ButtonNC
        Friend WithEvents labelNC62 As LabelNC
        Friend WithEvents panelNC113 As PanelNC
        Friend WithEvents panelNC117 As PanelNC
        Friend WithEvents headingUnderline32 As HeadingUnderline
        Friend WithEvents panelNC121 As PanelNC
        Friend WithEvents headingUnderline40 As HeadingUnderline
        Friend WithEvents btnPLFillFmt As ButtonNC
        Friend WithEvents checkPLFill As CheckBoxNC
        Friend WithEvents spinNumCalc As SpinBoxNC
        Friend WithEvents label8 As Label
        Friend WithEvents labelNC63 As LabelNC
        Friend WithEvents dropDownConnectionOrder As ComboBoxNC
        Friend WithEvents spinLoessRobIter As SpinBoxNC
        Friend WithEvents spinCalcFracLoess As SpinBoxNC
        Friend WithEvents spinNumCalcLoess As SpinBoxNC
        Friend WithEvents label11 As Label
        Friend WithEvents label13 As Label
	End Class
End Namespace
