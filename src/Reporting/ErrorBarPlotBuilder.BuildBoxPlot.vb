' Groups the rows of the data set by the levels of the first model variable, then draws a box plot
' of the second variable's values per group. BuildGroupData fills the shared group arrays (Kind,
' Permutation, CovarianceA/B/C, Tally) and, when Phase is nonzero, runs four variance-equality
' tests on them. BuildBoxPlot reads those arrays, so it must run after BuildGroupData.
Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder

	'-------------------------------------------------------------------------------------------------------------------------------------
	'----- BoxPlot -----------------------------------------------------------------------------------------------------------------
	'-------------------------------------------------------------------------------------------------------------------------------------
	Public Sub BuildGroupData()
		Dim i As Integer

		Kind = Options.Mdl.Cat(1).NumC
		' Both arrays are first sized for the worst case, where every used row falls in one group;
		' the second index is the row's position within its group.
		ReDim CovarianceA(Kind, Options.NumRows.Used)
		ReDim CovarianceC(Kind, Options.NumRows.Used)
		ReDim Permutation(Kind)
		Tally = 0
		For i = 1 To Options.NumRows.Used
			ProcDataHelpers.LoadRowValuesOrBlank(Options.ArrayData.Row(i), Options.NumVars, Options.Vt, Options.XObs, 0)
			' AddUniqueObject returns the row's group index in Size, and Permutation(Size) counts
			' the rows seen so far in that group.
			ModelFitting.AddUniqueObject(Options.XObs(Options.Mdl.Vars(1).Var.VarNo), Options.Mdl.Vars(1).Var.DataType, Kind, Options.Mdl.Cat(1).C, Size)
			Permutation(Size) = Permutation(Size) + 1
			Tally = SpecialFunctions.MeasureWidth(Permutation(Size), Tally)
			CovarianceA(Size, Permutation(Size)) = CDbl(Options.XObs(Options.Mdl.Vars(2).Var.VarNo))
			CovarianceC(Size, Permutation(Size)) = Options.ArrayData.Row(i)
		Next i

		' Only the last dimension changes, which is all ReDim Preserve allows here; Tally sets the
		' new upper bound of the per-group columns.
		ReDim Preserve CovarianceA(Kind, Tally)
		ReDim Preserve CovarianceC(Kind, Tally)
		' The copy is taken before SortRowsByLength receives CovarianceA, so CovarianceB keeps the
		' load order that lines up with the row references in CovarianceC.
		CovarianceB = CType(CovarianceA.Clone(), Double(,))
		MatrixPrintHelpers.SortRowsByLength(Kind, Permutation, CovarianceA)

		If Phase <> 0 Then
			' Each result object gets the same alpha before its test runs.
			EqualVariance.Alpha = Options.AlphaAssumptions
			MultiGroupAnalysis.RunLeveneTest(Kind, CovarianceA, Permutation, EqualVariance)
			VarianceA.Alpha = Options.AlphaAssumptions
			MultiGroupAnalysis.RunBrownForsytheTest(Kind, CovarianceA, Permutation, VarianceA)
			VarianceB.Alpha = Options.AlphaAssumptions
			MultiGroupAnalysis.EqualVarianceTest(Kind, CovarianceA, Permutation, VarianceB)
			VarianceC.Alpha = Options.AlphaAssumptions
			MultiGroupAnalysis.RunBartlettTest(Kind, CovarianceA, Permutation, VarianceC)
		End If
	End Sub

	Private Sub BuildBoxPlot()
		Dim i As Integer
		Dim J As Integer
		Dim K As Integer

		'Save information in Panel Object 273
		Dim PlotData As LegendDrawing.BoxPlotInStructure
		PlotData.SPL.GraphicsInitType = 2
		PlotData.SPL.Formtype = ZENDEZO.Enums._FormType.BoxPlotFrm1
		' EditInteractive is read from panel object 274, not 273.
		PlotData.SPL.EditInteractive = CInt(_panelObjects(274).V(0))
		PlotData.SPL.VariableLabels = Count
		PlotData.SPL.NumGroups = Kind
		PlotData.SPL.NumGrp1s = Kind
		PlotData.SPL.NumGrp2s = 1
		'Define labels for components of the plotted parts of the plot
		ReDim PlotData.SPL.GroupName(PlotData.SPL.NumGroups)  'note first is left blank
		ReDim PlotData.SPL.Grp1Name(PlotData.SPL.NumGroups)
		ReDim PlotData.SPL.Grp2Name(1)
		PlotData.SPL.Labels.LabelY = Options.Mdl.VLab(Options.YPos)
		PlotData.SPL.Labels.LabelX = Sections2(0).SDS_F(2).FactorName
		For i = 1 To Kind
			PlotData.SPL.GroupName(i) = Sections2(0).SDS_F(2).FClevels(i).LevelInfo.Label
			PlotData.SPL.Grp1Name(i) = PlotData.SPL.GroupName(i)
		Next i
		PlotData.SPL.Labels.LabelT = PlotData.SPL.Labels.LabelY & StringTable.ReadString(566694) & PlotData.SPL.Labels.LabelX
		PlotData.SPL.Labels.YVar = PlotData.SPL.Labels.LabelY
		PlotData.SPL.Labels.XVar = PlotData.SPL.Labels.LabelX
		PlotData.SPL.OutMsg = ""
		PlotData.SPL.NumRows = 0
		' NumRows is the sum of the group counts; with Kind = 2 and counts 3 and 2 it is 5.
		For i = 1 To Kind
			PlotData.SPL.NumRows = PlotData.SPL.NumRows + Permutation(i)
		Next i
		ReDim PlotData.XYData(PlotData.SPL.NumRows)
		J = 0
		' J is a running index starting at 1, so in that example group 1 fills XYData(1..3) and
		' group 2 fills XYData(4..5).
		For i = 1 To Kind
			For K = 1 To Permutation(i)
				J = J + 1
				PlotData.XYData(J).Group = i
				PlotData.XYData(J).Grp1 = i
				PlotData.XYData(J).Grp2 = 1
				PlotData.XYData(J).F = 1
				PlotData.XYData(J).W = 1
				PlotData.XYData(J).Text = CStr(CovarianceC(i, K))
				PlotData.XYData(J).Y = CovarianceB(i, K)
				' X is set to the same value as Y.
				PlotData.XYData(J).X = PlotData.XYData(J).Y
			Next K
		Next i
		LegendDrawing.RunBoxPlot(_panelObjects(273), PlotData, Order, Columns, Panel)
		' XYData is cut back to a single element once the plot has been run.
		ReDim PlotData.XYData(0)
		ChartHelpers.PollForCancel()
	End Sub

End Class
End Namespace
