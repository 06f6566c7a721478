Namespace Reporting
Partial Module HazardRatioCalculator
	Public Sub ComputeTimeBounds(ByVal Group As Integer, ByVal Alpha As Double, ByRef StatTP As Double, ByRef TPMin As Double, ByRef TPMax As Double, ByRef KM0 As ChartParameterTypes.KMType, ByRef KMT() As ChartParameterTypes.KMRowType)
		Dim Term As Double
		Dim LogSt As Double

		'compute percentile time points and their confidence limits

		KM0.GroupCount = Group
		' -1.7E+308 marks "not reached"; any of the three outputs that no row satisfies keeps this
		' value.
		TPMin = -1.7E+308
		TPMax = -1.7E+308
		StatTP = -1.7E+308

		For i As Integer = 1 To KM0.SampleCount

			With KMT(i)
				If .GroupNum = Group And .Censor = 1 Then
					'This is the first censored time with S(t) at or below the percentile point
					If StatTP = -1.7E+308 Then
						' The tolerance lets a survival value equal to 1 - Alpha, up to rounding,
						' still count as reached.
						If .ST.Value <= (1.0# - Alpha) Or (Math.Abs(.ST.Value - (1.0# - Alpha)) < 0.000000000000001) Then
							StatTP = .Time
						End If
					End If

					'Test-statistic and Confidence Limits
					Select Case KM0.CL_Type
						Case 1
							Term = (.ST.Value - (1.0# - Alpha)) / .ST.SE
						Case 2
							If .ST.Value > 0 Then
								LogSt = Math.Log(Math.Abs(.ST.Value))
								If LogSt = 0 Then
									' S(t) = 1 gives a log of zero, whose own log is undefined, so
									' a large value is used and the time falls inside the limits.
									Term = 100.0#
								Else
									Term = Math.Log(Math.Abs(LogSt)) - Math.Log(Math.Abs(Math.Log(1.0# - Alpha)))
									Term = (Term * LogSt * .ST.Value) / .ST.SE
								End If
							Else
								' The log of S(t) is undefined at zero.
								Term = 0
							End If
						Case Else
							'arcsin square root 
							Term = SpecialFunctions.ArcSin(Math.Sqrt(.ST.Value)) - SpecialFunctions.ArcSin(Math.Sqrt(1.0# - Alpha))
							Term *= Math.Sqrt(Math.Abs(.ST.Value * (1.0# - .ST.Value)))
							Term = (2.0# * Term) / .ST.SE
					End Select
					' The lower limit is the earliest time whose statistic is at or below ZAlpha.
					If TPMin = -1.7E+308 AndAlso Term <= KM0.ZAlpha Then
						TPMin = .Time
					End If
					If Term >= -KM0.ZAlpha Then
						TPMax = .Time
					End If
					' Setting the counter past the end stops the loop, so TPMax stays at the last
					' time before the statistic fell below -ZAlpha.
					If Term < -KM0.ZAlpha Then
						i = KM0.SampleCount + 1
					End If
				End If
			End With
		Next i
	End Sub
	Public Sub BuildGroupPlot(ByVal Ft As KMPlotFileModule.PlotKind, ByVal Group As Integer, ByRef KM0 As ChartParameterTypes.KMType, ByRef KMT() As ChartParameterTypes.KMRowType, ByRef Graph As LegendStructures.LinePlotDataType)
		Dim HiB As Double
		Dim LoB As Double
		Dim LastSt As Double
		Dim ThisB As Double
		Dim Count As Integer
		Dim Fails As Integer

		'Compose the plot for a single group of the Kaplan-Meier survival curve.
		If KM0.SampleCount < 1 Then Return
		Graph.Label = KM0.GroupLabels(Group)
		Graph.XMinMax.Min = KM0.TMin
		Graph.XMinMax.Max = KM0.TMax
		' Keeps only element 0 before points are appended.
		ReDim Preserve Graph.XYData(0)
		Select Case Ft
			Case KMPlotFileModule.PlotKind.NoElement
				HiB = 1.0#
				LastSt = 1.0#
				LoB = 1.0#
			Case KMPlotFileModule.PlotKind.HeaderText
				HiB = 0.0#
				LastSt = 0.0#
				LoB = 0.0#
				Graph.YMinMax.Min = KM0.HazardMin
				Graph.YMinMax.Max = KM0.HazardMax
				Graph.CLMinMax.Min = KM0.HazardCLMin
				Graph.CLMinMax.Max = KM0.HazardCLMax
		End Select

		'add a zero time point to the curves

		ThisB = 0.0#
		' The curve starts at time 0, at 1 for survival and at 0 for cumulative hazard.
		KMPlotFileModule.AddDataPoint(ThisB, LastSt, LoB, HiB, 0, Graph)
		Dim LastPlotted1 As Double = ThisB
		Dim LastPlotted As Double = LastSt

		Count = 0
		Fails = 0
		For i As Integer = 1 To KM0.SampleCount
			With KMT(i)
				If .GroupNum = Group Then
					If .Censor Then

						Count += .Count

						' Keeps the level from before the first step at this time, so a failure at
						' the same time is drawn from that level.
						If LastPlotted1 <> .Time Then
							LastPlotted1 = .Time
							LastPlotted = LastSt
						End If

						'add data point before change at a censored observation 
						KMPlotFileModule.AddDataPoint(.Time, LastSt, LoB, HiB, 0, CInt(.Risk), Fails, Count, Graph, True)

						'Add the censoring point
						Select Case Ft
							Case KMPlotFileModule.PlotKind.NoElement
								LastSt = .ST.Value
								HiB = .ST.Upper
								LoB = .ST.Lower
							Case KMPlotFileModule.PlotKind.HeaderText
								LastSt = .HT.Value
								HiB = .HT.Upper
								LoB = .HT.Lower
						End Select

						'add data point after change at a censored observation

						KMPlotFileModule.AddDataPoint(.Time, LastSt, LoB, HiB, 0, CInt(.Risk), Fails, Count, Graph, True)
					Else

						Fails += .Count

						'add data point before change at a failure
						If .Time = LastPlotted1 Then
							KMPlotFileModule.AddDataPoint(.Time, LastPlotted, 0.0#, 0.0#, 1, CInt(.Risk), Fails, Count, Graph, True)
						Else
							KMPlotFileModule.AddDataPoint(.Time, LastSt, 0.0#, 0.0#, 1, CInt(.Risk), Fails, Count, Graph, True)
						End If

					End If
				End If
			End With
		Next i
		'check if we need to extend the graph to the max time.
		If (KM0.KMGroups(Group).TMaxFail < KM0.KMGroups(Group).TMaxCensor) AndAlso (Graph.NumDataPoints > 1) Then
			KMPlotFileModule.AddDataPoint(KM0.KMGroups(Group).TMaxCensor, LastSt, LoB, HiB, 0, Graph)
		End If
		' Trims the array to an upper bound of NumDataPoints.
		ReDim Preserve Graph.XYData(Graph.NumDataPoints)
	End Sub
	Public Sub BuildHazardPlot(ByVal Group As Integer, ByRef KM0 As ChartParameterTypes.KMType, ByRef KMT() As ChartParameterTypes.KMRowType, ByRef Graph As LegendStructures.LinePlotDataType)
		Dim CLL As Double
		Dim CLU As Double
		Dim St As Double

		'Compose the plot for a single group of the nonparametric hazard rate curve.
		If KM0.SampleCount < 1 Then Return
		Graph.Label = KM0.GroupLabels(Group)
		Graph.XMinMax.Min = KM0.TMinFail
		Graph.XMinMax.Max = KM0.TMaxFail
		Graph.YMinMax.Min = KM0.MinHazardRate
		Graph.YMinMax.Max = KM0.MaxHazardRate
		Graph.CLMinMax.Min = KM0.MinHazardRateCL
		Graph.CLMinMax.Max = KM0.MaxHazardRateCL
		ReDim Preserve Graph.XYData(0)
		With KM0.LinePlotParameters
			For i As Integer = 1 To .NumSurvivors
				St = KM0.HazNP(Group, i)
				CLL = KM0.HazNPCLL(Group, i)
				CLU = KM0.HazNPCLU(Group, i)
				' Row 0 of HazNP holds the x values for every group.
				KMPlotFileModule.AddDataPoint(KM0.HazNP(0, i), St, CLL, CLU, 0, Graph)
			Next i
		End With

		ReDim Preserve Graph.XYData(Graph.NumDataPoints)
	End Sub
End Module
End Namespace
