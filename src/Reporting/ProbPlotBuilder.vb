Namespace Reporting
	''' <summary>
	''' The probability plots of the procedure window, 340 to 348 (ProbPlotLayout lays out their
	''' panels). Draws one probability plot of each variable in slot 1 with
	''' PlotRenderer2.ShowProbPlot, which opens ProbPlotFrm when the panel asks to edit the plot
	''' during the run. 340 to 347 have one plot command (slot 9, edit box 11); 348 has one command
	''' per distribution, each drawn when its check box, the slot before it, is set.
	''' </summary>
	Friend NotInheritable Class ProbPlotBuilder
		Dim plotCount As Integer
		Dim plotNames As String()
		Dim procId As Integer
		Dim panelObjs As Reporting2.PanelObjType()
		Dim panel As ZENDEZO.PanelFrm

		Friend Sub BuildProbPlot(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			Me.procId = procId
			Me.panelObjs = panelObjs
			Me.panel = panel
			BoxPlotBuilder5.RunPlotSteps(Sub() BoxPlotBuilder5.PlotEachVariable(Me.panelObjs, AddressOf DrawProbPlots))
		End Sub

		Private Sub DrawProbPlots(ByVal factor As Factors.FactorType, ByVal values As Double(), ByVal count As Integer, ByVal yLabel As String, ByVal varLabelMode As Integer)
			If procId = 348 Then
				' The commands of the all-distributions grid: check box, command, edit box.
				For command As Integer = 22 To 43 Step 3
					If CInt(panelObjs(command - 1).V(0)) <> 0 Then
						PlotRenderer2.ShowProbPlot(panelObjs(command), panelObjs(command + 1), varLabelMode, plotCount, plotNames, count, values, yLabel, panel, 1, 0.0, factor.Var.VarNo)
					End If
				Next
			Else
				PlotRenderer2.ShowProbPlot(panelObjs(9), panelObjs(11), varLabelMode, plotCount, plotNames, count, values, yLabel, panel, 1, 0.0, factor.Var.VarNo)
			End If
		End Sub
	End Class
End Namespace
