Namespace Reporting
	''' <summary>
	''' The histogram of the procedure window, 78 (PlotButtonLayout.ConfigureDialogStep lays out its
	''' panel). Draws one histogram of each variable in slot 1 with PlotRenderer2.ShowHistogram,
	''' which opens HistogramFrm when the panel asks to edit the plot during the run; the plot
	''' command is slot 10 and its edit box slot 7.
	''' </summary>
	Friend NotInheritable Class PlotPanelBuilder
		Dim plotCount As Integer
		Dim plotNames As String()
		Dim panelObjs As Reporting2.PanelObjType()
		Dim panel As ZENDEZO.PanelFrm

		Friend Sub BuildPlotPanel(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			Me.panelObjs = panelObjs
			Me.panel = panel
			BoxPlotBuilder5.RunPlotSteps(Sub() BoxPlotBuilder5.PlotEachVariable(Me.panelObjs, AddressOf DrawHistogram))
		End Sub

		Private Sub DrawHistogram(ByVal factor As Factors.FactorType, ByVal values As Double(), ByVal count As Integer, ByVal xLabel As String, ByVal varLabelMode As Integer)
			PlotRenderer2.ShowHistogram("", panelObjs(10).V(0), CInt(panelObjs(7).V(0)), panelObjs(10).PlotSubType, plotCount, plotNames, count, values, StringTable.ReadString(943908) & xLabel, xLabel, panel, factor.Var.VarNo)
		End Sub
	End Class
End Namespace
