Namespace Reporting
	''' <summary>
	''' The procedure window's entry for this procedure (PanelFrm.RunProcedure creates the class and
	''' calls LoadChart).
	''' </summary>
	Friend NotInheritable Class BoxPlotPanel
		Friend Sub LoadChart(ByVal formType As ZENDEZO.Enums._FormType, ByVal plotKind As BarChartRenderer.PlotKind, ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			' Stand-in: the first commit holds no part of this procedure and nothing beside its caller says what it computes.
			Throw New NotSupportedException("BoxPlotPanel.LoadChart")
		End Sub
	End Class
End Namespace
