Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every field here is WithEvents, so Handles clauses on these names follow the field.
	''' Assigning a new control moves those handlers to it. Setting the field to Nothing detaches
	''' them.
	''' </summary>
	Friend WithEvents PanelNc75 As RenlevoControls.PanelNC
	Friend WithEvents PanelNc13 As RenlevoControls.PanelNC
	Friend WithEvents CheckTLabelCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents CheckTLabelCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents HeadingUnderline52 As RenlevoControls.HeadingUnderline
	Friend WithEvents Panel9 As RenlevoControls.PanelNC
	Friend WithEvents Label187 As RenlevoControls.LabelNC
	Friend WithEvents HeadingUnderline56 As RenlevoControls.HeadingUnderline
	Friend WithEvents Panel10 As RenlevoControls.PanelNC
	Friend WithEvents LabelNc40 As RenlevoControls.LabelNC
	Friend WithEvents DropDownTLabelWidthSource As RenlevoControls.ComboBoxNC
	Friend WithEvents Label191 As RenlevoControls.LabelNC
	Friend WithEvents DropDownTLabelColorSource As RenlevoControls.ComboBoxNC
	Friend WithEvents BtnTLabelShift As RenlevoControls.ButtonNC
	Friend WithEvents BtnTLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents HeadingUnderline57 As RenlevoControls.HeadingUnderline
	''' <summary>
	''' SpinTLabelWidthI and SpinTLabelWidth below are distinct fields. Handles clauses bind by
	''' field name at compile time, so a rename must be matched in every handler and designer
	''' reference.
	''' </summary>
	Friend WithEvents SpinTLabelWidthI As RenlevoControls.SpinBoxNC
	Friend WithEvents BtnTLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents BtnTLabelFontI As RenlevoControls.ButtonNC
	''' <summary>
	''' SpinTLabelLengthI and SpinTLabelLength are separate controls. A handler on one does not fire
	''' for the other.
	''' </summary>
	Friend WithEvents SpinTLabelLengthI As RenlevoControls.SpinBoxNC
	Friend WithEvents CheckTLabelCustomLength As RenlevoControls.CheckBoxNC
	Friend WithEvents CheckTLabelCustomWidth As RenlevoControls.CheckBoxNC
	Friend WithEvents SpinTLabelLength As RenlevoControls.SpinBoxNC
	Friend WithEvents Label178 As RenlevoControls.LabelNC
	Friend WithEvents SpinTLabelWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents PanelNc76 As RenlevoControls.PanelNC
	Friend WithEvents ComboTrendLineLabel As RenlevoControls.ComboBoxNC
	Friend WithEvents Label185 As RenlevoControls.LabelNC
	Friend WithEvents PanelNc78 As RenlevoControls.PanelNC
	Friend WithEvents PanelNc82 As RenlevoControls.PanelNC
	Friend WithEvents PanelNc90 As RenlevoControls.PanelNC
	Friend WithEvents PanelNc89 As RenlevoControls.PanelNC
	Friend WithEvents PanelNc88 As RenlevoControls.PanelNC
	Friend WithEvents PanelNc87 As RenlevoControls.PanelNC
	Friend WithEvents PanelNc91 As RenlevoControls.PanelNC
	Friend WithEvents PanelNc92 As RenlevoControls.PanelNC
	Friend WithEvents Panel13 As RenlevoControls.PanelNC
	Friend WithEvents Label202 As RenlevoControls.LabelNC
	Friend WithEvents DropDownVLabelColorSource As RenlevoControls.ComboBoxNC
	Friend WithEvents BtnVLabelShift As RenlevoControls.ButtonNC
	Friend WithEvents BtnVLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents HeadingUnderline60 As RenlevoControls.HeadingUnderline
	Friend WithEvents Panel16 As RenlevoControls.PanelNC
	Friend WithEvents Label208 As RenlevoControls.LabelNC
	Friend WithEvents DropDownSLabelColorSource As RenlevoControls.ComboBoxNC
	Friend WithEvents BtnSLabelShift As RenlevoControls.ButtonNC
	Friend WithEvents BtnSLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents HeadingUnderline63 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelNc79 As RenlevoControls.PanelNC
	Friend WithEvents PanelNc81 As RenlevoControls.PanelNC
	Friend WithEvents PanelNc83 As RenlevoControls.PanelNC
	''' <summary>
	''' The V-label spin boxes follow the same paired naming as the T-label ones.
	''' </summary>
	Friend WithEvents SpinVLabelLengthI As RenlevoControls.SpinBoxNC
	Friend WithEvents PanelNc93 As RenlevoControls.PanelNC
	Friend WithEvents SpinVLabelWidthI As RenlevoControls.SpinBoxNC
	Friend WithEvents PanelNc94 As RenlevoControls.PanelNC

End Class
End Namespace
