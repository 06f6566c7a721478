' Declares the Friend WithEvents fields that hold a partial Windows Forms class's controls, so the
' rest of the class can reach each control by name and handle its events.
Imports TXTextControl
Imports TXTextControl.DocumentServer

Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.Chart.Data

Imports Nevron.Presentation
Imports Nevron.Presentation.DataProviders
Imports Nevron.Presentation.Data
Imports System.Drawing.Printing


Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Because each field is WithEvents, a method with a Handles clause naming it stays attached to
	''' whichever control the field holds; assigning a new control moves the handlers, and a field
	''' left Nothing raises nothing.
	''' </summary>
	Friend WithEvents FormBackPanel As PanelFormBack
	Friend WithEvents MainSplitContainer As SplitContainer
	Friend WithEvents DetailSplitContainer As SplitContainer
	Friend WithEvents BlueBorderPanel1 As PanelBlueBorder
	Friend WithEvents NcPanel1 As PanelNC
	''' <summary>
	''' Sixteen ButtonOrange fields numbered 1 to 16; renaming one breaks every Handles clause and
	''' reference using the old name.
	''' </summary>
	Friend WithEvents OrangeButton1 As ButtonOrange
	Friend WithEvents OrangeButton2 As ButtonOrange
	Friend WithEvents OrangeButton3 As ButtonOrange
	Friend WithEvents OrangeButton4 As ButtonOrange
	Friend WithEvents OrangeButton5 As ButtonOrange
	Friend WithEvents OrangeButton6 As ButtonOrange
	Friend WithEvents OrangeButton7 As ButtonOrange
	Friend WithEvents OrangeButton8 As ButtonOrange
	Friend WithEvents OrangeButton9 As ButtonOrange
	Friend WithEvents OrangeButton10 As ButtonOrange
	Friend WithEvents OrangeButton11 As ButtonOrange
	Friend WithEvents OrangeButton12 As ButtonOrange
	Friend WithEvents OrangeButton13 As ButtonOrange
	Friend WithEvents OrangeButton14 As ButtonOrange
	Friend WithEvents OrangeButton15 As ButtonOrange
	Friend WithEvents OrangeButton16 As ButtonOrange
	Friend WithEvents BlueBorderPanel2 As PanelBlueBorder
	''' <summary>
	''' Friend access lets any code in the same assembly read or replace these controls.
	''' </summary>
	Friend WithEvents MainTabControl As TabControl
	Friend WithEvents ActiveTabPage As TabPage
	Friend WithEvents LabelTopPanel As PanelLabelTop
	Friend WithEvents NcPanel2 As PanelNC
	Friend WithEvents NcPanel3 As PanelNC
	Friend WithEvents NcButton1 As ButtonNC
	Friend WithEvents NcButton2 As ButtonNC
	Friend WithEvents NcComboBox1 As ComboBoxNC
	Friend WithEvents NcCheckBox1 As CheckBoxNC
	Friend WithEvents NcCheckBox2 As CheckBoxNC
	Friend WithEvents NcPanel4 As PanelNC
	Friend WithEvents NcButton3 As ButtonNC
	Friend WithEvents NcComboBox2 As ComboBoxNC
	Friend WithEvents NcButton4 As ButtonNC
	Friend WithEvents NcCheckBox3 As CheckBoxNC
	Friend WithEvents NcPanel5 As PanelNC
	Friend WithEvents NcButton5 As ButtonNC
	Friend WithEvents NcComboBox3 As ComboBoxNC
	Friend WithEvents NcButton6 As ButtonNC
	Friend WithEvents NcCheckBox4 As CheckBoxNC
	Friend WithEvents NcPanel6 As PanelNC
	Friend WithEvents NcButton7 As ButtonNC
	Friend WithEvents NcComboBox4 As ComboBoxNC
	Friend WithEvents NcButton8 As ButtonNC
	''' <summary>
	''' Declaration order sets no parent or layout; a control shows only once added to a Controls
	''' collection, so NcPanel7 preceding NcPanel8 implies no nesting.
	''' </summary>
	Friend WithEvents NcPanel7 As PanelNC
	Friend WithEvents NcPanel8 As PanelNC
	Friend WithEvents NcButton9 As ButtonNC
	Friend WithEvents NcComboBox5 As ComboBoxNC
	Friend WithEvents NcButton10 As ButtonNC
End Class
End Namespace
