Namespace Reporting
	''' <summary>
	''' The procedure window's entry for this procedure (PanelFrm.RunProcedure creates the class and
	''' calls BuildDemingReport).
	''' </summary>
	Friend NotInheritable Class DemingRegForm
		Friend Sub BuildDemingReport(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			' Stand-in: the first commit holds no part of this procedure and nothing beside its caller says what it computes.
			Throw New NotSupportedException("DemingRegForm.BuildDemingReport")
		End Sub
	End Class
End Namespace
