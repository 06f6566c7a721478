' Builds box plots of baseline-adjusted sample values, grouped by two factors. When Generation is
' set, a first scan over every non-missing cell of DataGrid fixes the Y range that boxPlot keeps.
' The loop over Ductility then redraws from the same data. Pass 0 plots the first factor against
' the second. Each later pass plots the first factor using only the second-factor column whose
' index matches the pass. Each pass hands its collected arrays to BarChartRenderer and then opens
' the plot editor on the panel.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder

	Private Sub BuildReport4()
		' With more than one requested factor, the number of later passes follows
		' RequestedFactorCount. Otherwise there is one pass per second-factor level,
		' Dimensions(2).
		If RequestedFactorCount > 1 Then
			LastFactorIndex = RequestedFactorCount
		Else
			LastFactorIndex = Dimensions(2)
		End If

		Dim boxPlot As LegendDrawing.BoxPlotInStructure
		StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1110890))
		PageNumber = 0
		Damping = 0
		HeaderRows = 2

		If Generation Then
			' Min starts near the largest Double and Max near the smallest, so the first valid
			' value replaces both. If no value is valid, they stay inverted.
			boxPlot.YMinMax.Init = 1
			boxPlot.YMinMax.Min = 1.7E+308
			boxPlot.YMinMax.Max = -1.7E+308
			For CurrentColumn = 1 To SampleCount
				' Codes(1) receives the sample's first-factor level. ComputeLinearSum then
				' combines Codes with Levels into _sourceIndex, which picks the baseline
				' subtracted from each of that sample's values.
				Codes(1) = PatternTables.ComputeGroupStatistic(Items(CurrentColumn), Dimensions(1), 1, FactorTypes(1).Var.DataType, Grid2)
				Codes(2) = 0
				PatternTables.ComputeLinearSum(2, Codes, Levels, _sourceIndex)
				For InnerIndex = 1 To Dimensions(2)
					CurrentValue = DataGrid(InnerIndex, CurrentColumn)
					' -1.7E+308 marks a missing cell, so it is left out of the range.
					If CurrentValue <> -1.7E+308 Then
						CurrentValue -= Baselines(_sourceIndex)
						If CurrentValue < boxPlot.YMinMax.Min Then boxPlot.YMinMax.Min = CurrentValue
						If CurrentValue > boxPlot.YMinMax.Max Then boxPlot.YMinMax.Max = CurrentValue
					End If
				Next InnerIndex
			Next CurrentColumn
		End If

		' Pass 0 draws the plot by both factors, and only when OmitSecondFactor is 0. Each later pass
		' draws the first factor within one level of the second.
		For Ductility = 0 To LastFactorIndex
			Caption2 = StringTable.ReadString(58383)
			Category = ProcDataHelpers.GetVarDisplayName(FactorTypes(1), LabelSeed, 0)
			LastRow = Dimensions(2)
			' BaseSize bounds how many values pass 0 can collect. For example, 10 samples with 3
			' levels give 30 slots.
			BaseSize = SampleCount * Dimensions(2)

			If (Ductility = 0 And OmitSecondFactor = 0) Then
				' Anchor and Pivot choose which _panelObjects entries the plot editor receives: 53
				' and 54 for the two-factor plot, 55 and 56 for later passes.
				Anchor = 53
				Pivot = 54
				' Arrays run from 0 to BaseSize and are filled from index 1, matching ValidCount's
				' count of values.
				Dim values(BaseSize) As Double
				Dim levelCodes(BaseSize) As Integer
				Dim columnCodes(BaseSize) As Integer
				Dim rowLabels(Dimensions(1)) As String
				Dim columnLabels(Dimensions(2)) As String
				For ColumnIndex2 = 1 To Dimensions(1)
					rowLabels(ColumnIndex2) = _labelMatrix(1, ColumnIndex2)
				Next ColumnIndex2
				For RowIndex = 1 To Dimensions(2)
					columnLabels(RowIndex) = _labelMatrix(2, RowIndex)
				Next RowIndex

				Material = SecondFactorName
				ValidCount = 0
				For CurrentColumn = 1 To SampleCount
					Codes(1) = PatternTables.ComputeGroupStatistic(Items(CurrentColumn), Dimensions(1), 1, FactorTypes(1).Var.DataType, Grid2)
					Codes(2) = 0
					PatternTables.ComputeLinearSum(2, Codes, Levels, _sourceIndex)
					For InnerIndex = 1 To Dimensions(2)
						CurrentValue = DataGrid(InnerIndex, CurrentColumn)
						If CurrentValue <> -1.7E+308 Then
							ValidCount += 1
							values(ValidCount) = CurrentValue - Baselines(_sourceIndex)
							levelCodes(ValidCount) = Codes(1)
							' columnCodes records each value's second-factor level, so the
							' three-way chart can split on it.
							columnCodes(ValidCount) = InnerIndex
						End If
					Next InnerIndex
				Next CurrentColumn

				BarChartRenderer.InitThreeWayData(ValidCount, Dimensions(1), Dimensions(2), values, levelCodes, columnCodes, rowLabels, columnLabels, Category, Caption2, Material, StringTable.ReadString(1110929) & Material, "", boxPlot, 0)

				BarChartRenderer.ShowPlotEditor(ZENDEZO.Enums._FormType._BoxPlotStatTables, BarChartRenderer.PlotKind._TextFloatChart, ValidCount, boxPlot, Damping, ExtraLabels, _panelObjects(Anchor).V(0), _panelObjects(Pivot).V(0), _panel, True)
			ElseIf (Ductility <> 0) Then
				Anchor = 55
				Pivot = 56
				Dim groupValues(SampleCount) As Double
				Dim groupCodes(SampleCount) As Integer
				Dim groupLabels(Dimensions(1)) As String
				For ColumnIndex2 = 1 To Dimensions(1)
					groupLabels(ColumnIndex2) = _labelMatrix(1, ColumnIndex2)
				Next ColumnIndex2

				ValidCount = 0
				For CurrentColumn = 1 To SampleCount
					Codes(1) = PatternTables.ComputeGroupStatistic(Items(CurrentColumn), Dimensions(1), 1, FactorTypes(1).Var.DataType, Grid2)
					Codes(2) = 0
					PatternTables.ComputeLinearSum(2, Codes, Levels, _sourceIndex)
					For InnerIndex = 1 To Dimensions(2)
						' Only one second-factor column is taken per sample, so at most
						' SampleCount values fit in groupValues.
						If Ductility = 0 Or InnerIndex = Ductility Then
							CurrentValue = DataGrid(InnerIndex, CurrentColumn)
							If CurrentValue <> -1.7E+308 Then
								ValidCount += 1
								groupValues(ValidCount) = CurrentValue - Baselines(_sourceIndex)
								groupCodes(ValidCount) = Codes(1)
							End If
						End If
					Next InnerIndex
				Next CurrentColumn

				Dim title As String
				' When OmitSecondFactor is 1, the title uses Keyword instead of the level label.
				If OmitSecondFactor = 1 Then
					title = StringTable.ReadString(1101355) & Keyword
				Else
					title = StringTable.ReadString(1110972) & _labelMatrix(2, Ductility)
				End If

				BarChartRenderer.InitOneWayCounts(ValidCount, Dimensions(1), groupValues, groupCodes, groupLabels, Category, Caption2, title, boxPlot, 0)

				BarChartRenderer.ShowPlotEditor(ZENDEZO.Enums._FormType._BoxPlotStatTables2, BarChartRenderer.PlotKind._TextFloatChart, ValidCount, boxPlot, PageNumber, Messages, _panelObjects(Anchor).V(0), _panelObjects(Pivot).V(0), _panel, True)
			End If
		Next Ductility
	End Sub
End Class
End Namespace
