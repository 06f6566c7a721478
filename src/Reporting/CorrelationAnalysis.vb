' Holds private fields shared by this partial class; Option Strict Off permits late binding and
' implicit conversions.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis
	
	Private _panelForm As ZENDEZO.PanelFrm
	Private _reportSink As Reporting2.HeType
	''' <summary>
	''' Nothing until assigned, so callers must check before indexing.
	''' </summary>
	Private _panelObjects() As Reporting2.PanelObjType
	Private _reportTitle As String
End Class
End Namespace
