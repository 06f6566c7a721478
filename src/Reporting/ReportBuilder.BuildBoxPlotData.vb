' Builds box-plot data from DataGrid, which is indexed by second-factor level and then by sample,
' with -1.7E+308 marking a missing cell. An optional first pass fixes one Y range across all
' non-missing cells. A loop over factor indices then feeds BarChartRenderer. Index 0 yields one
' three-way plot grouped by both factors, and each later index yields a one-way plot limited to
' one level. First-factor group codes come from PatternTables.ComputeGroupStatistic, once per
' sample, and the same YBar is passed to every plot.
Option Strict Off

Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder
	Private Sub BuildBoxPlotData()
		Resilience = 0
		' With more than one requested factor the loop bound is that count; otherwise it is the
		' number of second-dimension levels, so Dimensions(2)=4 gives indices 0 to 4.
		If RequestedFactorCount > 1 Then
			LastFactorIndex = RequestedFactorCount
		Else
			LastFactorIndex = Dimensions(2)
		End If
		Dim YBar As LegendDrawing.BoxPlotInStructure
		With _panel
			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1110803))
		End With
		Fatigue = 0
		Creep = 0
		HeaderRows = 2
		If Epoch Then
			' The extreme start values let the first non-missing cell set both Min and Max; if
			' every cell is missing they stay inverted.
			YBar.YMinMax.Init = 1
			YBar.YMinMax.Min = 1.7E+308
			YBar.YMinMax.Max = -1.7E+308
			For CurrentColumn = 1 To SampleCount
				For InnerIndex = 1 To Dimensions(2)
					CurrentValue = DataGrid(InnerIndex, CurrentColumn)
					If CurrentValue <> -1.7E+308 Then
						If CurrentValue < YBar.YMinMax.Min Then YBar.YMinMax.Min = CurrentValue
						If CurrentValue > YBar.YMinMax.Max Then YBar.YMinMax.Max = CurrentValue
					End If
				Next InnerIndex
			Next CurrentColumn
		End If
		For Ductility = 0 To LastFactorIndex
			Caption2 = Keyword
			Category = ProcDataHelpers.GetVarDisplayName(FactorTypes(1), LabelSeed, 0)
			LastRow = Dimensions(2)
			' This is the upper bound on kept values: 3 samples by 4 levels gives 12, and the
			' arrays below are filled from index 1 to 12.
			BaseSize = SampleCount * (Dimensions(2))
			' Index 0 draws the combined plot only while the second factor is in use; with
			' OmitSecondFactor set, index 0 produces nothing.
			If Ductility = 0 And OmitSecondFactor = 0 Then
				Anchor = 43
				Pivot = 44
				Dim Y(BaseSize) As Double
				Dim ObsIndex(BaseSize) As Integer
				Dim OGroup(BaseSize) As Integer
				Dim RowLabels(Dimensions(1)) As String
				Dim ColLabels(Dimensions(2)) As String
				For ColumnIndex2 = 1 To Dimensions(1)
					RowLabels(ColumnIndex2) = _labelMatrix(1, ColumnIndex2)
				Next ColumnIndex2
				For RowIndex = 1 To Dimensions(2)
					ColLabels(RowIndex) = _labelMatrix(2, RowIndex)
				Next RowIndex
				Material = SecondFactorName
				ValidCount = 0
				For CurrentColumn = 1 To SampleCount
					' Each sample gets one first-factor group code, shared by all of its cells.
					Codes(1) = PatternTables.ComputeGroupStatistic(Items(CurrentColumn), Dimensions(1), 1, FactorTypes(1).Var.DataType, Grid2)
					For InnerIndex = 1 To Dimensions(2)
						CurrentValue = DataGrid(InnerIndex, CurrentColumn)
						If CurrentValue <> -1.7E+308 Then
							ValidCount = ValidCount + 1
							Y(ValidCount) = CurrentValue
							ObsIndex(ValidCount) = Codes(1)
							' OGroup holds the second-factor level, so each kept value is tagged
							' by both factors.
							OGroup(ValidCount) = InnerIndex
						End If
					Next InnerIndex
				Next CurrentColumn
				BarChartRenderer.InitThreeWayData(ValidCount, Dimensions(1), Dimensions(2), Y, ObsIndex, OGroup, RowLabels, ColLabels, Category, Caption2, Material, StringTable.ReadString(1110834) & Caption2 & StringTable.ReadString(536190) & Material, "", YBar, 0)
				Call BarChartRenderer.ShowPlotEditor(50, 1, ValidCount, YBar, Creep, Expressions, _panelObjects(Anchor).V(0), _panelObjects(Pivot).V(0), _panel, True)
			ElseIf Ductility Then
				' Panel objects 45 and 46 anchor the per-level plots, while 43 and 44 anchor the
				' combined plot.
				Anchor = 45
				Pivot = 46
				Dim Y(SampleCount) As Double
				Dim OGroup(SampleCount) As Integer
				Dim ColLabels(Dimensions(1)) As String
				For ColumnIndex2 = 1 To Dimensions(1)
					ColLabels(ColumnIndex2) = _labelMatrix(1, ColumnIndex2)
				Next ColumnIndex2
				ValidCount = 0
				For CurrentColumn = 1 To SampleCount
					Codes(1) = PatternTables.ComputeGroupStatistic(Items(CurrentColumn), Dimensions(1), 1, FactorTypes(1).Var.DataType, Grid2)
					For InnerIndex = 1 To Dimensions(2)
						' Ductility is nonzero here, so only the cell in level Ductility of each
						' sample is kept, giving at most SampleCount values.
						If Ductility = 0 Or InnerIndex = Ductility Then
							CurrentValue = DataGrid(InnerIndex, CurrentColumn)
							If CurrentValue <> -1.7E+308 Then
								ValidCount = ValidCount + 1
								Y(ValidCount) = CurrentValue
								OGroup(ValidCount) = Codes(1)
							End If
						End If
					Next InnerIndex
				Next CurrentColumn
				Dim SeriesTitle As String
				If OmitSecondFactor = 1 Then
					SeriesTitle = StringTable.ReadString(1110834) & Caption2
				Else
					SeriesTitle = StringTable.ReadString(1110861) & _labelMatrix(2, Ductility)
				End If
				' The variable number comes from the factor at this index when several factors
				' were requested, and otherwise from the first factor.
				BarChartRenderer.InitOneWayCounts(ValidCount, Dimensions(1), Y, OGroup, ColLabels, Category, Caption2, SeriesTitle, YBar, If(RequestedFactorCount > 1, Factors(Ductility).Var.VarNo, Factors(1).Var.VarNo))
				Call BarChartRenderer.ShowPlotEditor(49, 1, ValidCount, YBar, Fatigue, Formats, _panelObjects(Anchor).V(0), _panelObjects(Pivot).V(0), _panel, True)
			End If
		Next Ductility
	End Sub
End Class
End Namespace
