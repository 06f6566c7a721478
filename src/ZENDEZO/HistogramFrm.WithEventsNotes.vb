Option Strict Off
Option Explicit On

Imports RenlevoControls.ExtensionMethods
Imports Microsoft.VisualBasic.PowerPacks
Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Every field here is WithEvents, so methods with Handles clauses attach to whatever instance
	''' the field currently holds. Assigning a new control to a field moves those handlers to the
	''' new instance and detaches them from the old one. Setting a field to Nothing leaves its
	''' handlers unattached.
	''' </summary>
	''' <summary>
	''' Power Packs shapes are not controls, so the rectangle below is drawn only while it belongs
	''' to this container's shape collection. Removing or replacing the container also removes the
	''' rectangle from view.
	''' </summary>
End Class
End Namespace
