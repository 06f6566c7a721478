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

		Friend Sub BuildProbPlot(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			Dim yFactors As Factors.FactorType() = Nothing
			Dim values As Double() = Nothing
			Dim numY, numValues, varLabelMode, valueLabelMode, k, command As Integer
			Dim yLabel As String

			Cursor.Current = Cursors.WaitCursor
			GlobalSettings.UpdateErrorCode = 0
			On Error GoTo L1
			ListSamples.LoadDefaultSizes(varLabelMode, valueLabelMode)
			ProcDataHelpers.InitializeFactors(panelObjs(1).V(0), 0, 0, numY, yFactors)
			If numY < 1 Then
				SeriesModule.ShowFatalMessage(StringTable.ReadString(937102))
				GoTo L0
			End If
			For k = 1 To numY
				numValues = BoxPlotBuilder5.ReadValues(yFactors(k), values)
				yLabel = ProcDataHelpers.GetVarDisplayName(yFactors(k), varLabelMode, 0)
				If procId = 348 Then
					' The commands of the all-distributions grid: check box, command, edit box.
					For command = 22 To 43 Step 3
						If CInt(panelObjs(command - 1).V(0)) <> 0 Then
							PlotRenderer2.ShowProbPlot(panelObjs(command), panelObjs(command + 1), varLabelMode, plotCount, plotNames, numValues, values, yLabel, panel, 1, 0.0, yFactors(k).Var.VarNo)
						End If
					Next
				Else
					PlotRenderer2.ShowProbPlot(panelObjs(9), panelObjs(11), varLabelMode, plotCount, plotNames, numValues, values, yLabel, panel, 1, 0.0, yFactors(k).Var.VarNo)
				End If
				ChartHelpers.PollForCancel()
			Next
L0:
			Cursor.Current = Cursors.Default
			Exit Sub
L1:
			Cursor.Current = Cursors.Default
			SeriesModule.ShowErrorMessage()
			Resume L0
		End Sub
	End Class
End Namespace
