' Turns per-point estimates with low and high limits into per-group forest-plot summaries and
' draws them, along with extra symbols and the legend. PrepareForestData converts each point's Y,
' low and high values back through the LoNum axis and orders them with ArgSortDoubles. It tags
' each ordered point with its group, copies the axis ranges into PD.BarS and calls
' ComputeGroupSummaries to fill FSumS. DrawForestPlot needs those FSumS entries and BarS ranges,
' so PrepareForestData must run first. A pass with C = 11 draws the mean bars or symbols, and a
' pass with C = 12 draws the interval lines. DrawExtraSymbols and DrawLegend read only PD and can
' run in any order.
Namespace Reporting
	Partial Module ForestPlotRenderer

		Public Sub PrepareForestData(ByRef PD As ForestPlotStructure, ByVal PA() As ForestPlotArrayType, ByRef SortedY() As Double, ByRef SortedYLo() As Double, ByRef SortedYHi() As Double, ByRef IY() As Integer, ByRef Grp() As Integer, ByRef FSumS() As LegendStructures.FiveNumberSummaryType, ByVal S() As Integer)

			' Purpose: Load the sorting variables
			'	Rev: 4/3/2015 Original

			Dim i As Integer

			' Arrays are used from index 1 to PointCount, so element 0 stays unused; the same
			' 1-based convention holds for every array in this module.
			ReDim SortedY(PD.PlotData.PointCount)
			ReDim SortedYLo(PD.PlotData.PointCount)
			ReDim SortedYHi(PD.PlotData.PointCount)
			ReDim IY(PD.PlotData.PointCount)
			ReDim Grp(PD.PlotData.PointCount)

			For i = 1 To PD.PlotData.PointCount
				' S maps the position i to an index into PA, and all three values use the same
				' LoNum axis scale and log base so that point, low and high stay comparable.
				SortedY(i) = PlotFormFactory.UnscaleValue(PA(S(i)).Y, PD.Axis(PD.Meta.LoNum).Scale, PD.Axis(PD.Meta.LoNum).LogBaseId)
				SortedYLo(i) = PlotFormFactory.UnscaleValue(PA(S(i)).YLow, PD.Axis(PD.Meta.LoNum).Scale, PD.Axis(PD.Meta.LoNum).LogBaseId)
				SortedYHi(i) = PlotFormFactory.UnscaleValue(PA(S(i)).YHigh, PD.Axis(PD.Meta.LoNum).Scale, PD.Axis(PD.Meta.LoNum).LogBaseId)
			Next i

			' Create IY array
			ArraySorter.ArgSortDoubles(PD.PlotData.PointCount, SortedY, IY)

			' IY(i) is a position in SortedY, so Grp(i) belongs to the same point that
			' ComputeGroupSummaries reads as DepVar(IY(i)).
			For i = 1 To PD.PlotData.PointCount
				Grp(i) = PA(S(IY(i))).Group
			Next i

			' Load the static plot data
			PD.BarS.N = PD.PlotData.PointCount
			' PD is passed ByRef, so these BarS ranges reach the caller and later feed
			' DrawForestPlot's pixel scaling.
			PD.BarS.NumGroups = PD.PlotData.NumGroups
			PD.BarS.YMin = PD.Axis(PD.Meta.LoNum).Ref.Minimum
			PD.BarS.YMax = PD.Axis(PD.Meta.LoNum).Ref.Maximum
			PD.BarS.XMin = PD.Axis(PD.Meta.LowGroup).Ref.Minimum
			PD.BarS.XMax = PD.Axis(PD.Meta.LowGroup).Ref.Maximum

			PD.BarS.NumGroupsActive = PD.BarS.NumGroups
			' FSumS is indexed by group number; every group gets an entry even if it has no
			' points, and ComputeGroupSummaries then marks those entries with the sentinel.
			ReDim FSumS(PD.BarS.NumGroupsActive)
			For i = 1 To PD.BarS.NumGroupsActive
				FSumS(i).Percentile = 1
			Next i

			' Get mean and limits
			ComputeGroupSummaries(PD.BarS, SortedY, SortedYLo, SortedYHi, IY, Grp, FSumS)

		End Sub

		Public Sub DrawForestPlot(ByVal C As Integer, ByVal PD As ForestPlotStructure, ByVal SortedY() As Double, ByVal SortedYLo() As Double, ByVal SortedYHi() As Double, ByVal IY() As Integer, ByVal Grp() As Integer, ByRef FSumS() As LegendStructures.FiveNumberSummaryType, ByVal S() As Integer, ByVal IR() As Integer, ByVal [IS]() As Integer, ByVal DrawLine As Boolean, ByVal PcntSize() As Single, ByVal GoodPcntSize() As Boolean, ByRef g As Graphics)

			' Purpose: Plot the boxes

			' rev: 08/15/2011 added symbol proportional
			' 4/3/2014 Added line mean, 95% CI and SD
			'  rev: 2/14/2018 Added ability to specify number of sub groups

			' Vars
			Dim BarWidth1, IColor, Count As Integer
			Dim XR, Xr0, Xrg, BarWidthY, Yr0, Yrg As Double
			Dim GapY() As Double
			Dim K, L, X1, BarMid, GapWidth, BarWidth2, AxisSf As Integer
			Dim A, I, j As Integer
			Dim CStruct(,) As LegendStructures.Connect0Structure
			Dim Y1, Y2, Y3, J1 As Double
			Dim MLo, MHi, X2, NSites As Integer
			Dim BarLoc As Double
			Dim Loc, NMean, D, MGroup, CW As Integer
			Dim YTopLoc, YBaseLoc, Y2Loc, J1Loc, ysave As Integer
			Dim YRef As Double
			Dim FillLeft, FillRight, FillCenter, SumLocation, NumSymbols As Integer
			Dim XS, YS As Single
			Dim LineLeft, LineRight, LineCenter, SumInner, SumOuter, SumLow, LSyx, LineDir As Integer

			' With fewer than two points nothing is drawn for either pass.
			If PD.PlotData.PointCount < 2 Then Exit Sub
			Xr0 = Math.Abs(PD.BarS.XMax - PD.BarS.XMin)
			If Xr0 = 0 Then Xr0 = 1
			XR = PD.BoxData.NumGrp1s
			If XR = 0 Then XR = 1
			Xrg = XR / Xr0
			' The pixel span between the LoNum and HiNum axes is reduced by GapGroup percent and
			' shared among the first-level groups, e.g. span 400, GapGroup 20, 4 groups and Xrg 1
			' give 400*0.8/4 = 80 pixels.
			If (PD.BoxData.NumGrp1s) > 0 Then BarWidth1 = CInt(Math.Abs(PD.Meta.AxisLoc(PD.Meta.LoNum) - PD.Meta.AxisLoc(PD.Meta.HiNum)) * (1 - PD.GapGroup / 100) / (PD.BoxData.NumGrp1s) * Xrg) Else BarWidth1 = CInt(Math.Abs(PD.Meta.AxisLoc(PD.Meta.LoNum) - PD.Meta.AxisLoc(PD.Meta.HiNum)) * (1 - PD.GapGroup / 100) * Xrg)
			If BarWidth1 < 1 Then BarWidth1 = 1
			Yr0 = Math.Abs(PD.BarS.YMax - PD.BarS.YMin)
			If Yr0 <= 0 Then Yr0 = 1
			' Yrg is pixels per data unit along the value axis, and BarWidthY on the next line is
			' pixels per unit along the group axis.
			Yrg = Math.Abs(PD.Meta.AxisLoc(PD.Meta.HighGroup) - PD.Meta.AxisLoc(PD.Meta.LowGroup)) / Yr0
			BarWidthY = Math.Abs((PD.Meta.AxisLoc(PD.Meta.HiNum) - PD.Meta.AxisLoc(PD.Meta.LoNum))) / Xr0
			ReDim GapY(PD.BoxData.NumGrp1s)
			' GapY(K) is the group-axis offset where first-level group K starts: 1 plus the
			' subgroup counts of all earlier groups, minus the axis minimum. For example, with IS
			' = 3, 2 and minimum 0.5, the offsets are 0.5, 3.5 and 5.5.
			GapY(1) = 1 - PD.Axis(PD.Meta.HighGroup).Ref.Minimum
			IColor = 1
			If PD.BoxData.NumGrp1s > 1 Then
				For K = 2 To PD.BoxData.NumGrp1s
					IColor = IColor + [IS](K - 1)
					GapY(K) = IColor - PD.Axis(PD.Meta.HighGroup).Ref.Minimum
				Next K
			End If

			' AxisSf flips the pixel direction of every value-to-pixel conversion when the plot is
			' rotated.
			If (PD.Meta.Rotated = True) Then AxisSf = -1 Else AxisSf = 1

			A = 1 : I = 1 : j = 1
			For L = 1 To PD.BoxData.NumGrp1s
				ReDim CStruct(PD.BoxData.NumGrp1s - 1, [IS](L) - 1)
				If PD.Meta.Rotated = True Then
					' A rotated plot lays groups out toward smaller pixel values from the LoNum
					' axis; otherwise they go toward larger values.
					X1 = CInt(PD.Meta.AxisLoc(PD.Meta.LoNum) - GapY(L) * BarWidthY)
				Else
					X1 = CInt(PD.Meta.AxisLoc(PD.Meta.LoNum) + GapY(L) * BarWidthY)
				End If
				BarMid = CInt(X1 + BarWidth1 / 2)
				If PD.BarS.Stack = 0 Then
					BarWidth2 = CInt(BarWidth1 / PD.BoxData.NumGrp2s)
				Else
					BarWidth2 = BarWidth1
				End If
				GapWidth = CInt(BarWidth2 * PD.GapSubgroup / 100 / 2)
				' Each subgroup bar loses GapSubgroup percent split over both sides, but never
				' drops below 1 pixel.
				BarWidth2 = SpecialFunctions.Max((BarWidth2 - GapWidth * 2), 1)
				' Y1, Y2 and Y3 reset per first-level group. A subgroup whose summary holds the
				' -1.7E+308 sentinel therefore keeps the previous subgroup's values, or zero for
				' the first subgroup.
				Y2 = 0 : Y1 = 0 : Y3 = 0 : J1 = 0
				For K = 1 To [IS](L)
					' Count runs across all groups without resetting, and it relies on Integer's
					' default of 0. It is the flattened cell index into FSumS, S, IR and PcntSize.
					Count = Count + 1
					J1 = Y2
					NMean = Count
					CW = AxisHelper.GroupNum(NMean, 100)
					D = AxisHelper.GroupNum(S(Count), 100)
					MGroup = AxisHelper.GroupNum(K, 100)
					' With a single factor, the color group comes from the S entry of the cell
					' instead of the subgroup position.
					If PD.NumFactors = 1 Then MGroup = D
					Select Case PD.BarS.Stack
						Case 1
							If (PD.Meta.Rotated = True) Then NSites = X1 - GapWidth + BarWidth1 Else NSites = X1 + GapWidth
							' Stacked bars add each subgroup's mean onto the running top, and J1
							' keeps the previous top as the base of the next segment.
							If (FSumS(NMean).Mean <> -1.7E+308) Then Y2 = Y2 + FSumS(NMean).Mean
						Case 0
							' 6/7/2009 Allow gap between last and first group
							If (K = 1) Then
								If (PD.Meta.Rotated = True) Then BarLoc = X1 Else BarLoc = X1
							Else
								' Unstacked subgroups step one group-axis unit (BarWidthY pixels)
								' from X1, and they step backward when rotated.
								BarLoc = BarLoc + BarWidthY * AxisSf
							End If
							If (FSumS(NMean).Mean <> -1.7E+308) Then Y2 = FSumS(NMean).Mean
							If (FSumS(NMean).InnerFence <> -1.7E+308) Then Y1 = FSumS(NMean).InnerFence
							If (FSumS(NMean).OuterFence <> -1.7E+308) Then Y3 = FSumS(NMean).OuterFence
					End Select
					' Rotation mirrors the position between the LoNum and HiNum axes, e.g. Lo 50,
					' Hi 450 and BarLoc 130 give 370. In the stacked case this also replaces the
					' value set at Case 1.
					If PD.Meta.Rotated = True Then NSites = CInt(PD.Meta.AxisLoc(PD.Meta.HiNum) - BarLoc + PD.Meta.AxisLoc(PD.Meta.LoNum)) Else NSites = CInt(BarLoc)
					X2 = NSites
					YTopLoc = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (PD.BarS.YMax - PD.BarS.YMin) * Yrg * AxisSf)
					YBaseLoc = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (PD.BarS.YMin - PD.BarS.YMin) * Yrg * AxisSf)
					' Each value maps to pixels as AxisLoc(LowGroup) - (value - YMin)*Yrg*AxisSf.
					' For example, loc 500, YMin 0, Yrg 40 and value 2.5 give 400.
					Y2Loc = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (Y2 - PD.BarS.YMin) * Yrg * AxisSf)
					J1Loc = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (J1 - PD.BarS.YMin) * Yrg * AxisSf)
					MHi = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (FSumS(NMean).UpperAdjacent - PD.BarS.YMin) * Yrg * AxisSf)
					MLo = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (FSumS(NMean).LowerAdjacent - PD.BarS.YMin) * Yrg * AxisSf)
					' X2 was just set to NSites, so Loc equals NSites.
					Loc = CInt((NSites + X2) / 2)
					' 2/14/2018
					CStruct(L - 1, K - 1).Loaded = True
					ReDim CStruct(L - 1, K - 1).FillGrp(2)
					CStruct(L - 1, K - 1).FillGrp(0) = CW
					CStruct(L - 1, K - 1).FillGrp(1) = D
					CStruct(L - 1, K - 1).FillGrp(2) = MGroup
					ReDim CStruct(L - 1, K - 1).Y(3)
					CStruct(L - 1, K - 1).X = Loc
					CStruct(L - 1, K - 1).Y(3) = Y2Loc
					' ysave is the pixel where a bar starts and YRef is its data value. Stacked
					' segments start at the previous top, and unstacked bars start at the first
					' extension line if one exists, otherwise at the axis base.
					Select Case PD.BarS.Stack
						Case 1
							If K = 1 Then
								ysave = YBaseLoc
								YRef = PD.BarS.YMin
							Else
								ysave = J1Loc
								YRef = J1
							End If
						Case 0
							If PD.NumExtensionLines > 0 Then
								ysave = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (PD.ExtensionLines(1).Value - PD.BarS.YMin) * Yrg * AxisSf)
								YRef = PD.BarS.YMin
							Else
								ysave = YBaseLoc
								YRef = PD.BarS.YMin
							End If
					End Select
					' 4/3/2015 Added test in order to add mean and 95% CI to plot
					If C = 11 Then
						SumLocation = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (Y2 - PD.BarS.YMin) * Yrg * AxisSf)
						' Get the bar width
						LegendDrawing.ComputeBarPositions(NSites, X2, 0, PD.NumObjects, PD.ObjOrder(C), PD.BarS.PercentWidth, 0, FillLeft, FillRight, FillCenter)
						'   Draw the filled box and the line below the mean
						Select Case PD.BarS.BarOrDot
							Case ZENDEZO.Enums._BarOrDot.Bar
								If PD.BarS.ShowFill <> 0 Then AxisHelper.DrawFillGroupInRect(PD.Meta.Rotated, MGroup, PD.BarS.FillGroups, FillLeft, FillRight, ysave, SumLocation, PD.Meta, g)
							Case ZENDEZO.Enums._BarOrDot.Dot
								' A symbol is drawn only when the cell's proportional size, looked
								' up through IR, is flagged as usable.
								If PD.BarS.ShowSymbol <> 0 AndAlso GoodPcntSize(IR(Count)) Then
									XS = FillCenter
									YS = SumLocation
									NumSymbols = SpecialFunctions.Min(GlobalSettings.DefaultStartIndex, PD.BoxData.NumGrp1s)
									If L = PD.BoxData.NumGrp1s Then
										' In the last first-level group with DrawLine set, the
										' average symbol replaces the group symbol.
										If DrawLine = True Then
											If PD.ShowAverageSymbol <> 0 Then AxisHelper.DrawSymbolIfInBounds(PD.AverageSymbol, XS, YS, PD.Meta, g)
										Else
											' Proportional symbols temporarily take the cell's
											' size percentage for symbol groups 1 to NumSymbols
											' and are then reset to 100, so later cells start from
											' full size.
											If PD.ShowSymbolsProportional <> 0 Then
												For I = 1 To NumSymbols
													PD.BarS.SymGroups.Group(I).PcntSize = PcntSize(IR(Count))
												Next I
												AxisHelper.DrawSymbolGroup(MGroup, PD.BarS.SymGroups, PD.BarS.FillGroups, XS, YS, PD.Meta, g)
												For I = 1 To NumSymbols
													PD.BarS.SymGroups.Group(I).PcntSize = 100
												Next I
											Else
												AxisHelper.DrawSymbolGroup(MGroup, PD.BarS.SymGroups, PD.BarS.FillGroups, XS, YS, PD.Meta, g)
											End If
										End If
									Else
										If PD.ShowSymbolsProportional <> 0 Then
											For I = 1 To NumSymbols
												PD.BarS.SymGroups.Group(I).PcntSize = PcntSize(IR(Count))
											Next I
											AxisHelper.DrawSymbolGroup(MGroup, PD.BarS.SymGroups, PD.BarS.FillGroups, XS, YS, PD.Meta, g)
											For I = 1 To NumSymbols
												PD.BarS.SymGroups.Group(I).PcntSize = 100
											Next I
										Else
											AxisHelper.DrawSymbolGroup(MGroup, PD.BarS.SymGroups, PD.BarS.FillGroups, XS, YS, PD.Meta, g)
										End If
									End If
								End If
						End Select
						If PD.DataLabel.Active = 1 Then
							Dim LocY, LocB, LocT As Double
							' The axis range and the group mean are converted with ScaleValue on
							' the LoVert axis before formatting. Automatic decimals are derived
							' from that converted range.
							LocT = PlotFormFactory.ScaleValue(PD.BarS.YMax, PD.Axis(PD.Meta.LoVert).Scale, PD.Axis(PD.Meta.LoVert).LogBaseId)
							LocB = PlotFormFactory.ScaleValue(PD.BarS.YMin, PD.Axis(PD.Meta.LoVert).Scale, PD.Axis(PD.Meta.LoVert).LogBaseId)
							LocY = PlotFormFactory.ScaleValue(FSumS(NMean).Mean, PD.Axis(PD.Meta.LoVert).Scale, PD.Axis(PD.Meta.LoVert).LogBaseId)
							If PD.DataLabelFormat.DecimalsAuto Then
								AxisHelper.SetAutoDecimals(LocB, LocT, PD.DataLabelFormat)
							Else
								PD.DataLabelFormat.NumDecimals = PD.DataLabelFormat.NumCustomDecimals
							End If
							PD.DataLabelFormat.ReassignDecimals()
							PD.DataLabel.Text = ListSamples.FormatVariant(LocY, PD.DataLabelFormat)
							AxisHelper.DrawDataLabel(PD.Formtype, Y2, PD.BarS.YMin, YRef, PD.Meta.Rotated, PD.DataLabel, PD.DataLabelPosition, Loc, PD.Axis(PD.Meta.LoVert), PD.Axis(PD.Meta.LoHort), g)
						End If
					End If
					' 4/3/2015 Added test in order to add SD to plot
					If C = 12 Then
						SumInner = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (Y2 - PD.BarS.YMin) * Yrg * AxisSf)
						SumLow = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (Y1 - PD.BarS.YMin) * Yrg * AxisSf)
						SumOuter = CInt(PD.Meta.AxisLoc(PD.Meta.LowGroup) - (Y3 - PD.BarS.YMin) * Yrg * AxisSf)
						Call LegendDrawing.ComputeBarPositions(NSites, X2, 0, PD.NumObjects, PD.ObjOrder(C), PD.BarS.PercentWidth, 0, LineLeft, LineRight, LineCenter)
						'   Draw the filled box and the line below the mean
						Select Case PD.BarS.BarOrDot
							Case ZENDEZO.Enums._BarOrDot.Bar
								If PD.BarS.ShowBorder <> 0 Then
									If PD.Meta.Rotated = True Then
										' The line end style (2 or 3) depends on whether the mean
										' lies above or below the base pixel, and the choice is
										' reversed for rotated plots.
										If SumInner > ysave Then LSyx = 2 Else LSyx = 3
									Else
										If SumInner > ysave Then LSyx = 3 Else LSyx = 2
									End If
									Call AxisHelper.DrawFilledDirectionalLine(PD.Meta.Rotated, MGroup, LineLeft, LineRight, ysave, SumInner, LSyx, PD.BarS.Border.Line, PD.BarS.FillGroups, PD.Meta, g)
								End If
							Case ZENDEZO.Enums._BarOrDot.Dot
								' 4/3/2014 Add line at mean of the box
								If PD.BarS.ShowLine <> 0 Then
									If L = PD.BoxData.NumGrp1s Then
										If DrawLine = True Then
											If PD.ShowAverageLine <> 0 Then
												Select Case PD.Meta.Rotated
													' Unrotated plots draw a vertical segment at
													' LineCenter. Rotated plots swap the coordinates and
													' the line end type to draw it horizontally.
													Case False : AxisHelper.DrawLineSegment(PD.Meta.VertDirection, LineCenter, SumLow, LineCenter, SumOuter, PD.AverageLine.Group(0), g)
													Case True
														LineDir = AxisScaling.SwapLineEndType(PD.Meta.VertDirection)
														AxisHelper.DrawLineSegment(LineDir, SumLow, LineCenter, SumOuter, LineCenter, PD.AverageLine.Group(0), g)
												End Select
											End If
										Else
											AxisHelper.DrawConditionalFill(PD.Meta.Rotated, PD.Meta.VertDirection, MGroup, LineCenter, SumLow, LineCenter, SumOuter, PD.BarS.Line.Line, AxisHelper.ToFillGroups(PD.BarS.SymGroups), PD.Meta, g)
										End If
									Else
										AxisHelper.DrawConditionalFill(PD.Meta.Rotated, PD.Meta.VertDirection, MGroup, LineCenter, SumLow, LineCenter, SumOuter, PD.BarS.Line.Line, AxisHelper.ToFillGroups(PD.BarS.SymGroups), PD.Meta, g)
									End If
								End If
						End Select 'PD.BarS.BarOrDot
					End If
				Next K
			Next L

		End Sub

		Public Sub DrawExtraSymbols(ByVal PD As ForestPlotStructure, ByRef g As Graphics)

			' Purpose: Plot the extra symbols

			Dim L As Integer
			Dim Fh, Ho As Integer
			Dim XR, YR As Single
			Dim LocY, LocX As Double

			For L = 1 To PD.ExtraSymbols.NumRefs
				' A symbol is drawn only when both Active and Valid are nonzero.
				If (PD.ExtraSymbols.Ref(L).Active * PD.ExtraSymbols.Ref(L).Valid) = 0 Then Continue For
				' Axis 2 supplies X and axis 0 supplies Y, and the two swap for rotated plots.
				If PD.Meta.Rotated = True Then Fh = 0 : Ho = 2 Else Fh = 2 : Ho = 0
				LocX = PlotFormFactory.UnscaleValue(CDbl(PD.ExtraSymbols.Ref(L).LocationX), PD.Axis(Fh).Scale, PD.Axis(Fh).LogBaseId)
				' The location is unscaled and then mapped to pixels through the axis intercept
				' and slope; the rotated branch below swaps the resulting coordinates.
				XR = ChartRenderer2.LinearValue(LocX, LocX, PD.Axis(Fh).Intercept, PD.Axis(Fh).Slope)
				LocY = PlotFormFactory.UnscaleValue(CDbl(PD.ExtraSymbols.Ref(L).LocationY), PD.Axis(Ho).Scale, PD.Axis(Ho).LogBaseId)
				YR = ChartRenderer2.LinearValue(LocY, LocY, PD.Axis(Ho).Intercept, PD.Axis(Ho).Slope)
				If PD.Meta.Rotated = True Then
					AxisHelper.DrawSymbol(PD.ExtraSymbols.Group(L), YR, XR, g)
				Else
					AxisHelper.DrawSymbol(PD.ExtraSymbols.Group(L), XR, YR, g)
				End If
			Next L

		End Sub

		Public Sub DrawLegend(ByVal PD As ForestPlotStructure, ByRef g As Graphics)

			' Purpose: Draw the legend, if it is on.

			Dim XLeft, YTop, XRight, YBot As Integer

			' Legend
			YTop = 0
			XLeft = PD.Legend.Left
			' When the legend is hidden, nothing is filled, framed or laid out.
			If PD.Legend.ShowLegend = 0 Then Exit Sub
			XRight = PD.Legend.Left + PD.Legend.Width
			YBot = PD.Legend.Top + PD.Legend.Height
			If PD.Legend.ShowFill <> 0 Then
				Call AxisHelper.FillRectangle(PD.Legend.Transparency, PD.Legend.Fill, XLeft, XRight, PD.Legend.Top, YBot, g)
			End If

			If PD.Legend.ShowFrame <> 0 Then
				Call AxisHelper.DrawBoxOutline(PD.Legend.Frame, XLeft, XRight, PD.Legend.Top, YBot, g)
			End If
			' The titles are laid out first, then the three-argument DrawLegend overload draws the
			' labels on top of the fill and frame.
			Call LegendLayout.LayoutLegendTitles(3, PD.Legend, g)
			' Draw the legend label
			Call DrawLegend(3, PD, g)

		End Sub

		Public Sub ComputeGroupSummaries(ByRef BDS As LegendDrawing.BarStructure, ByVal DepVar() As Double, ByVal DepVarLo() As Double, ByVal DepVarHi() As Double, ByVal IY() As Integer, ByVal GrpVar() As Integer, ByRef FSumS() As LegendStructures.FiveNumberSummaryType)

			' Load the mean and the interval limits for the GrpVar numbers for an entire level
			' of the first grouping variable.

			Dim i, G1, G2, I99(), L, j As Integer
			Dim Sum2(), SumR(), SumL() As Double
			Dim SumX2, XLast, Sum3, SumX3 As Double

			' With no points, FSumS keeps only the Percentile values set by PrepareForestData.
			L = BDS.N
			If L < 1 Then Exit Sub

			ReDim I99(L)
			ReDim Sum2(BDS.NumGroupsActive)
			ReDim SumR(BDS.NumGroupsActive), SumL(BDS.NumGroupsActive)
			ReDim BDS.Mean(BDS.NumGroupsActive), BDS.SD(BDS.NumGroupsActive)
			ReDim BDS.SE(BDS.NumGroupsActive)
			' Each group scans every point, so the cost is groups times points. Sum2, SumR and
			' SumL start at zero from ReDim, and each group index is visited once.
			For G1 = 1 To BDS.NumGroupsActive
				G2 = 0
				Sum2(G1) = 0.0
				BDS.Mean(G1) = 0.0
				BDS.SD(G1) = 0.0
				BDS.SE(G1) = 0.0
				SumX2 = 0.0
				XLast = 0.0
				Sum3 = 0.0
				SumX3 = 0.0
				For i = 1 To L
					If Not (GrpVar(i) = G1) Then Continue For
					G2 = G2 + 1
					' Points are read through IY so that GrpVar(i) and the value describe the same
					' point, as set up in PrepareForestData.
					j = IY(i)
					I99(G2) = j
					Sum2(G1) = Sum2(G1) + DepVar(j)
					SumR(G1) = SumR(G1) + DepVarLo(j)
					SumL(G1) = SumL(G1) + DepVarHi(j)
					If G2 = 1 Then Sum3 = DepVar(j)
					XLast = DepVar(j)
				Next i
				If G2 < 1 Then
					' No values in this group
				ElseIf G2 = 1 Then
					BDS.Mean(G1) = Sum2(G1)
				Else
					BDS.Mean(G1) = Sum2(G1) / G2
				End If

				' NA fix
				With FSumS(G1)
					' InnerFence holds the mean of the lows and OuterFence the mean of the highs.
					' For example, values 1 and 3 with lows 0.5 and 2 and highs 1.5 and 4 give
					' Mean 2, InnerFence 1.25 and OuterFence 2.75.
					.N = G2
					If G2 > 0 Then
						.Mean = Sum2(G1) / G2
						.InnerFence = SumR(G1) / G2
						.OuterFence = SumL(G1) / G2
					Else
						' Empty groups get the -1.7E+308 sentinel, which DrawForestPlot tests
						' before using Mean, InnerFence or OuterFence.
						.Mean = -1.7E+308
						.InnerFence = -1.7E+308
						.OuterFence = -1.7E+308
					End If
				End With 'FiveNumSummary(G1)
			Next G1

		End Sub

	End Module
End Namespace
