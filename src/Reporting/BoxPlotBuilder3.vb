Namespace Reporting
	''' <summary>
	''' The procedure window's entry for this procedure (PanelFrm.RunProcedure creates the class and
	''' calls BuildChart).
	''' </summary>
	Friend NotInheritable Class BoxPlotBuilder3
		Friend Sub BuildChart(ByVal formType As ZENDEZO.Enums._FormType, ByVal plotKind As BarChartRenderer.PlotKind, ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			' Stand-in: the first commit holds no part of this procedure and nothing beside its caller says what it computes.
			Throw New NotSupportedException("BoxPlotBuilder3.BuildChart")
		End Sub
	End Class
End Namespace
