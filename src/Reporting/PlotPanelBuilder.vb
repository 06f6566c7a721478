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

		Friend Sub BuildPlotPanel(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			Dim yFactors As Factors.FactorType() = Nothing
			Dim values As Double() = Nothing
			Dim numY, numValues, varLabelMode, valueLabelMode, k As Integer
			Dim xLabel As String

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
				xLabel = ProcDataHelpers.GetVarDisplayName(yFactors(k), varLabelMode, 0)
				PlotRenderer2.ShowHistogram("", panelObjs(10).V(0), CInt(panelObjs(7).V(0)), panelObjs(10).PlotSubType, plotCount, plotNames, numValues, values, StringTable.ReadString(943908) & xLabel, xLabel, panel, yFactors(k).Var.VarNo)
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
