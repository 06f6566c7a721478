' Declares RosePlotFrm's controls as Friend WithEvents fields: headings, labels, check boxes,
' panels, split buttons, spin boxes, two context menus and twenty-one menu items. Nothing is
' created or placed here, so each field holds Nothing until some code assigns it, and using a
' member through it before then throws NullReferenceException.
Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	''' <summary>
	''' Every field here is declared WithEvents, so any Handles clause naming it is attached through
	''' the field. Assigning another control to a field moves those handlers to the new instance and
	''' drops them from the old one. Renaming a field breaks every Handles clause that names it.
	''' </summary>
	Friend WithEvents HeadingUnderline02 As RenlevoControls.HeadingUnderline

	''' <summary>
	''' Friend access lets any code in the same assembly read or reassign this label, not only the
	''' form itself.
	''' </summary>
	Friend WithEvents LabelNC01 As RenlevoControls.LabelNC

	Friend WithEvents LabelNC02 As RenlevoControls.LabelNC

	Friend WithEvents HeadingUnderline01 As RenlevoControls.HeadingUnderline

	Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC

	Friend WithEvents Panel01 As RenlevoControls.PanelNC

	Friend WithEvents SplitButton01 As RenlevoControls.SplitButton

	Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC

	Friend WithEvents LabelNC03 As RenlevoControls.LabelNC

	Friend WithEvents SplitButton02 As RenlevoControls.SplitButton

	Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC

	Friend WithEvents Panel02 As RenlevoControls.PanelNC

	''' <summary>
	''' A ContextMenuStrip appears only when a control's ContextMenuStrip property refers to it or
	''' its Show method is called, and declaring it does neither.
	''' </summary>
	Friend WithEvents ContextMenu01 As System.Windows.Forms.ContextMenuStrip

	''' <summary>
	''' Declaring a menu item puts it in no menu; it joins one only when it is added to a strip's
	''' Items collection.
	''' </summary>
	Friend WithEvents MenuItem01 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem02 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem03 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem04 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem05 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem06 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem07 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem08 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem09 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem10 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem11 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC

	Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC

	Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC

	Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC

	''' <summary>
	''' A ToolStripItem belongs to one strip at a time, so adding an item to this menu removes it
	''' from any other strip that held it.
	''' </summary>
	Friend WithEvents ContextMenu02 As System.Windows.Forms.ContextMenuStrip

	Friend WithEvents MenuItem12 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem13 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem14 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem15 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem16 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem17 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem18 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem19 As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents MenuItem20 As System.Windows.Forms.ToolStripMenuItem

	''' <summary>
	''' Item numbers run in one sequence across both menus, and the numbering alone does not tie an
	''' item to either strip.
	''' </summary>
	Friend WithEvents MenuItem21 As System.Windows.Forms.ToolStripMenuItem

#End Region

End Class
End Namespace
