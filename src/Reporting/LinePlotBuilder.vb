Option Strict Off
Option Explicit On

Namespace Reporting
Module LinePlotBuilder
	''' <summary>
	''' Returns 0 when i1 &gt; i2.
	''' </summary>
	Function HasEventInRange(ByRef i1 As Integer, ByRef i2 As Integer, ByRef iarray() As Integer, ByRef TCELLS(,) As Integer) As Integer
		Dim j As Integer
		Dim result As Integer
		result = 0
		For j = i1 To i2
			If (iarray(j) >= 1) Then
				If (TCELLS(j, 1) > 0) Then
					result = 1
					Exit For
				End If
			End If
		Next j
		HasEventInRange = result
	End Function
	Function HasEventInRange(ByRef i1 As Integer, ByRef i2 As Integer, ByVal Pane() As Reporting2.PanelObjType) As Integer
		Dim j As Integer
		For j = i1 To i2
			If (Pane(j).V(0) = 1) Then
				HasEventInRange = 1
				Exit Function
			End If
		Next j
		HasEventInRange = 0
	End Function
	Sub FillWeibullSeries(ByVal yaxisoption As KMPlotFileModule.PlotKind, ByVal [Set] As Integer, ByRef GroupRec As AnalysisModels.WeibullState, ByRef WeibullRow() As AnalysisModels.WeibullRowType, ByRef LineData As LegendStructures.LinePlotDataType)
		'Used to calculate the cumulative survival or hazard function.
		Dim i As Integer
		Dim NumCum As Integer
		Dim NumSameXValue As Integer
		Dim TotalNumber As Integer
		Dim R As Double
		Dim F As Double
		Dim FU As Double
		Dim FL As Double
		Dim LastTime As Double
		Dim Time As Double
		' An empty group returns with LineData left unchanged.
		If (GroupRec.RowCount < 1) Then
			Exit Sub
		End If
		'Set Range of X-Axis.
		LineData.XMinMax.Min = GroupRec.Sigma
		LineData.XMinMax.Max = GroupRec.Rho2
		'Add one point to array of line plot's X-Y data points.
		ReDim Preserve LineData.XYData(0)
		'Set initial values for survival and hazard functions.
		Select Case yaxisoption
			Case KMPlotFileModule.PlotKind.YTickMarks
				' Survival starts at 1 and cumulative hazard at 0, so the origin point sits at
				' that level.
				F = 1
				FU = 1
				FL = 1
			Case KMPlotFileModule.PlotKind.XGridLines
				F = 0
				FU = 0
				FL = 0
				LineData.YMinMax.Min = GroupRec.ScaleValue
				LineData.YMinMax.Max = GroupRec.ShapeValue
				LineData.CLMinMax.Min = GroupRec.LocationValue
				LineData.CLMinMax.Max = GroupRec.Hazard4
		End Select
		Time = 0
		'Add origin to array of line plot's X-Y data points.
		KMPlotFileModule.AddDataPoint(Time, F, FL, FU, 0, LineData)
		LastTime = Time
		R = F
		' NumCum starts as the group's total count across all four censor categories and drops by
		' each row's Count, so it holds the number still at risk at each time.
		NumCum = CInt(GroupRec.Groups([Set]).SumLeftCensorCount + GroupRec.Groups([Set]).SumIntCensorCount + GroupRec.Groups([Set]).SumRightCensorCount + GroupRec.Groups([Set]).SumFailCensorCount)
		For i = 1 To GroupRec.RowCount
			With WeibullRow(i)
				If (.GroupNum = [Set]) Then
					'Calculate cumulative survival probability.
					If (.Censor <> 0) Then
						' TotalNumber sums failure rows and NumSameXValue sums censored rows.
						' Neither is reset within the group, so both are running totals.
						TotalNumber = CInt(TotalNumber + .Count)
						'Encounter failure data.
						If (LastTime <> .Time) Then
							LastTime = .Time
							' Init y-coordinate of first data point.
							R = F
						End If
						'Add 2nd data point with same x-coordinate but larger y-coordinate (higher up).
						KMPlotFileModule.AddDataPoint(.Time, F, FL, FU, 0, NumCum, NumSameXValue, TotalNumber, LineData, True)
						'Calculate survival probability after several failures.
						Select Case yaxisoption
							Case KMPlotFileModule.PlotKind.YTickMarks
								F = .SurvivalCL(1).Value
								FU = .SurvivalCL(1).Upper
								FL = .SurvivalCL(1).Lower
							Case KMPlotFileModule.PlotKind.XGridLines
								' The hazard column is chosen by GroupRec.Index3 for every row.
								F = .Hazard(GroupRec.Index3).Value
								FU = .Hazard(GroupRec.Index3).Upper
								FL = .Hazard(GroupRec.Index3).Lower
						End Select
						'Add 1st data point with same x-coordinate.
						KMPlotFileModule.AddDataPoint(.Time, F, FL, FU, 0, NumCum, NumSameXValue, TotalNumber, LineData, True)
					Else
						NumSameXValue = CInt(NumSameXValue + .Count)
						'Add point to line plot's X-Y data points.
						If (.Time = LastTime) Then
							'Add 2nd data point with same x-coordinate but larger y-coordinate (connect to original y-coordinates).
							KMPlotFileModule.AddDataPoint(.Time, R, 0, 0, 1, NumCum, NumSameXValue, TotalNumber, LineData, True)
						Else
							'Add 1st data point with same x-coordinate.
							KMPlotFileModule.AddDataPoint(.Time, F, 0, 0, 1, NumCum, NumSameXValue, TotalNumber, LineData, True)
						End If
					End If
					'Update number remaining for next time point.
					NumCum = CInt(NumCum - .Count)
				End If
			End With
		Next i
		' When censoring outlasts the last failure, the final level is carried out to the last
		' censor time. This is skipped when only the origin was added.
		If ((GroupRec.Groups([Set]).TMaxFail < GroupRec.Groups([Set]).TMaxCensor) AndAlso (LineData.NumDataPoints > 1)) Then
			KMPlotFileModule.AddDataPoint(GroupRec.Groups([Set]).TMaxCensor, F, FL, FU, 0, LineData)
		End If
		'Resize array of lineplot's X-Y data points to actual size.
		ReDim Preserve LineData.XYData(LineData.NumDataPoints)
	End Sub
	Sub FillCurveSeries(ByVal [Set] As Integer, ByRef NumRows As Integer, ByRef GroupRec As AnalysisModels.WeibullState, ByRef TArrays(,) As Double, ByRef CIArrays(,) As Double, ByRef ConRegionArrays(,) As Double, ByRef LineData As LegendStructures.LinePlotDataType)
		Dim R As Double
		Dim RU As Double
		Dim RL As Double
		Dim i As Integer
		If (NumRows < 1) Then
			Exit Sub
		End If
		'Set Range of X-Axis.
		LineData.XMinMax.Min = 0
		LineData.XMinMax.Max = GroupRec.Kappa
		'Add one point to array of line plot's X-Y data points.
		ReDim Preserve LineData.XYData(0)
		For i = 1 To NumRows
			' Row 0 of TArrays holds the x values shared by every set.
			R = TArrays([Set], i)
			RL = CIArrays([Set], i)
			RU = ConRegionArrays([Set], i)
			'Add point to data array of Line Plot.
			KMPlotFileModule.AddDataPoint(TArrays(0, i), R, RL, RU, 0, LineData)
		Next i
		'Resize array of linplot's X-Y data points to actual size.
		ReDim Preserve LineData.XYData(LineData.NumDataPoints)
	End Sub
	Sub FillSurvivorSeries(ByVal yaxisoption As KMPlotFileModule.PlotKind, ByVal [Set] As Integer, ByRef NumRows As Integer, ByRef GroupRec As AnalysisModels.WeibullState, ByRef Probability(,,) As Double, ByRef LineData As LegendStructures.LinePlotDataType)
		Dim j As Integer
		If (NumRows < 1) Then
			Exit Sub
		End If
		'Set Range of X-Axis.
		Select Case yaxisoption
			Case KMPlotFileModule.PlotKind.YTickMarks, KMPlotFileModule.PlotKind.XGridLines
				LineData.XMinMax.Min = GroupRec.Sigma
				LineData.XMinMax.Max = GroupRec.Rho2
			Case KMPlotFileModule.PlotKind.YGridLines
				LineData.XMinMax.Min = 0
				LineData.XMinMax.Max = GroupRec.Kappa
		End Select
		'Add one point to array of line plot's X-Y data points.
		ReDim Preserve LineData.XYData(0)
		For j = 1 To NumRows
			' Layer 0 is x, 2 is the value, 1 the lower limit and 3 the upper limit, matching
			' AddPoint's (x, y, lower, upper) order.
			KMPlotFileModule.AddDataPoint(Probability(0, [Set], j), Probability(2, [Set], j), Probability(1, [Set], j), Probability(3, [Set], j), 0, LineData)
		Next j
		'Resize array of linplot's X-Y data points to actual size.
		ReDim Preserve LineData.XYData(LineData.NumDataPoints)
	End Sub
End Module
End Namespace
