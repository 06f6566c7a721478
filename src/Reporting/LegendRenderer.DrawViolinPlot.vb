' Renders a violin-style chart into a metafile by filling the ViolinPlotStructure Gr from the rows
' and settings in Dat. It maps the four axis slots for the chosen orientation and expands each row
' of Dat.XYData into repeated points. It then derives group and value ranges, scales the axes,
' lays out the legend and labels, and draws each layer in the order listed in Gr.SubOrder. The
' local arrays Values, SortOrder, Start, GroupText, DensityTrace, TraceCells and FiveNumberSummary
' are filled by LoadPlotArrays or PreparePlotData, then passed on to NormalizeDensities and
' DrawViolinComponent. Label text is filled from templates before layout, and a cancellation after
' that point jumps to RestoreLabels so the text is put back.
Option Strict Off
Option Explicit On
Imports System.Math
Imports ZENDEZO.Enums

Namespace Reporting
	Partial Module LegendRenderer

		''' <summary>
		''' Gr is rebuilt from scratch on each call and the result is written to the metafile named
		''' by Dat.SPL.MetaFileName. BroadcastWorker is only polled for CancellationPending, at
		''' several checkpoints.
		''' </summary>
		Public Sub DrawViolinPlot(ByRef Dat As ViolinPlotInStructure, ByRef Gr As ViolinPlotStructure, _
										 ByRef BroadcastWorker As System.ComponentModel.BackgroundWorker)

			Dim TraceCells(,) As LogLinearModels.DataCell
			Dim DensityTrace As LegendStructures.DensityTraceType
			Dim FiveNumberSummary() As LegendStructures.FiveNumberSummaryType
			Dim Seeds() As Integer
			Dim iSeed As Integer
			Dim SortOrder() As Integer
			Dim EV As Boolean
			Dim GrpVar As Double
			Dim Start() As Integer
			Dim EV2 As Boolean
			Dim GroupText() As String
			Dim ErrVal, VarY As Double
			' The value and error arrays are empty here and are filled by the loader chosen from
			' Dat.SPL.ProcDataInputType further down.
			Dim Values(), ErrorHi(), ErrorLo(), UniqueValues() As Double
			Dim AxNullParms As LegendStructures.AxisParmsType

			' GrPoints, Rank, Midrank, iGrp1 and NGrp1 are 1-based and indexed by point number,
			' with one point per unit of a row's frequency F.
			Dim GrPoints() As LegendStructures.PlotArrayType
			' Rank keeps each point's Y converted back from the axis scale, and Midrank keeps each
			' point's Group; both feed the histogram step.
			Dim Rank() As Double
			Dim Midrank(), NGrp1(), iGrp1() As Integer
			Dim ND, N As Integer

			' The reset comes first so that no points or names from an earlier call survive into
			' this one.
			Gr.ResetData()
			' The directory is created only when PathHelper reports a nonzero name length for the
			' metafile path.
			If PathHelper.GetNameLength(Dat.SPL.MetaFileName) <> 0 Then
				PathHelper.CreateDirectory(Dat.SPL.MetaFileName)
			End If

			Gr.ProcDataInputType = Dat.SPL.ProcDataInputType
			Gr.MFName = Dat.SPL.MetaFileName

			''Set Meta variables
			Gr.Meta.InitializeAxes(Gr.PD.Orientation)

			Gr.PD.AllocateArrays()

			''Set Axis values
			AxisHelper.ApplyAxisLabels(Gr.Axis, Dat.SPL.Labels)

			Dim I, J, M As Integer
			Dim Side0, Side1, Side2, Side3 As Integer
			' Sides 0 and 1 give the horizontal extent and sides 2 and 3 the vertical extent, as
			' used for the interior rectangle and the titles.
			Side2 = 2 : Side3 = 3 : Side0 = 0 : Side1 = 1
			' Orientation 0 puts the group axes in slots 2 and 3 and the numeric axes in slots 0
			' and 1, while orientation 1 swaps these roles. HiHort, LoHort, HiVert and LoVert
			' record which slots end up drawn horizontally and vertically. Any other orientation
			' value leaves Gr.Meta as InitializeAxes set it.
			Select Case Gr.PD.Orientation
				Case 0
					Gr.Meta.HighGroup = 2 : Gr.Meta.LowGroup = 3 : Gr.Meta.LoNum = 0 : Gr.Meta.HiNum = 1
					Gr.Meta.HiHort = Gr.Meta.HighGroup : Gr.Meta.LoHort = Gr.Meta.LowGroup : Gr.Meta.HiVert = Gr.Meta.HiNum : Gr.Meta.LoVert = Gr.Meta.LoNum
					Gr.Meta.HortDirection = 3 : Gr.Meta.VertDirection = 5

					Gr.Meta.Rotated = False

				Case 1
					Gr.Meta.HighGroup = 1 : Gr.Meta.LowGroup = 0 : Gr.Meta.LoNum = 3 : Gr.Meta.HiNum = 2
					Gr.Meta.HiHort = Gr.Meta.HiNum : Gr.Meta.LoHort = Gr.Meta.LoNum
					Gr.Meta.HiVert = Gr.Meta.HighGroup : Gr.Meta.LoVert = Gr.Meta.LowGroup
					Gr.Meta.HortDirection = 5 : Gr.Meta.VertDirection = 3

					Gr.Meta.Rotated = True
					Dim AxTemp(3) As LegendStructures.AxisParmsType

					' All four axes are cloned first because assigning in place would read slots
					' that were already overwritten. With a snapshot, old 3 goes to 0, old 2 to 1,
					' old 1 to 2 and old 0 to 3. AxNullParms is used when Clone returns Nothing.
					For M = 0 To 3
						AxTemp(M) = DirectCast(If(Gr.Axis(M).Clone, AxNullParms), LegendStructures.AxisParmsType)
					Next M

					Gr.Axis(0) = DirectCast(If(AxTemp(3).Clone, AxNullParms), LegendStructures.AxisParmsType)
					Gr.Axis(1) = DirectCast(If(AxTemp(2).Clone, AxNullParms), LegendStructures.AxisParmsType)
					Gr.Axis(2) = DirectCast(If(AxTemp(1).Clone, AxNullParms), LegendStructures.AxisParmsType)
					Gr.Axis(3) = DirectCast(If(AxTemp(0).Clone, AxNullParms), LegendStructures.AxisParmsType)

			End Select

			Dim iX, iY As Integer
			' iX and iY are read only after the orientation mapping, and they index the Meta and
			' PD arrays that hold the X and Y scale data.
			iX = Gr.Meta.XAxisIndex : iY = Gr.Meta.YAxisIndex

			Using MF As Imaging.Metafile = PlotFormFactory.CreateMetafile(Gr.MFName)

				' Leaving here happens before any label text is filled, so skipping RestoreLabels
				' leaves nothing altered.
				If IsNothing(MF) Then Exit Sub

				Using Gph As Graphics = Graphics.FromImage(MF)

					With Gph
						.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
						' The integer GlobalSettings.ResultPrecision is cast directly to a
						' TextRenderingHint member.
						.TextRenderingHint = CType(GlobalSettings.ResultPrecision, Drawing.Text.TextRenderingHint)
					End With

					''Initialize
					''hist parms
					Call HistogramAxis.ParseBinLimits(Gr.HP)
					' Axes are synced in the pairs HighGroup with LoNum and LowGroup with HiNum,
					' then each slot's parameters are loaded. This must happen before the Scale
					' and MinPlot/MaxPlot values are read below.
					Call PlotFormFactory.SyncOppositeAxes(Gr.Axis(Gr.Meta.HighGroup), Gr.Axis(Gr.Meta.LoNum))
					Call PlotFormFactory.SyncOppositeAxes(Gr.Axis(Gr.Meta.LowGroup), Gr.Axis(Gr.Meta.HiNum))
					Call AxisScaling.LoadAxisParams(Gr.Meta.HighGroup, Gr.Axis(Gr.Meta.HighGroup))
					Call AxisScaling.LoadAxisParams(Gr.Meta.LowGroup, Gr.Axis(Gr.Meta.LowGroup))
					Call AxisScaling.LoadAxisParams(Gr.Meta.LoNum, Gr.Axis(Gr.Meta.LoNum))
					Call AxisScaling.LoadAxisParams(Gr.Meta.HiNum, Gr.Axis(Gr.Meta.HiNum))

					''Setup Box Data Parms
					Gr.BD.NumGroups = SpecialFunctions.MaxInt(Dat.SPL.NumGroups, 1)
					Gr.BD.NumGrp1s = SpecialFunctions.MaxInt(Dat.SPL.NumGrp1s, 1)
					Gr.BD.NumGrp2s = SpecialFunctions.MaxInt(Dat.SPL.NumGrp2s, 1)

					ReDim Gr.BD.GroupName(Gr.BD.NumGroups)
					ReDim Gr.BD.Grp1Name(Gr.BD.NumGrp1s)
					ReDim Gr.BD.Grp2Name(Gr.BD.NumGrp2s)
					For I = 1 To Gr.BD.NumGroups : Gr.BD.GroupName(I) = Dat.SPL.GroupName(I) : Next
					For I = 1 To Gr.BD.NumGrp1s : Gr.BD.Grp1Name(I) = Dat.SPL.Grp1Name(I) : Next
					For I = 1 To Gr.BD.NumGrp2s : Gr.BD.Grp2Name(I) = Dat.SPL.Grp2Name(I) : Next

					Gr.PD.NumGroups = Dat.SPL.NumGroups

					' ND starts at the row count and grows in steps of 1000 when frequencies
					' expand the point count beyond it. For example, 10 rows with F = 200 reach N
					' = 2000 while ND grows 10, 1010, 2010; the arrays are then trimmed to N.
					ND = Dat.SPL.NumRows : N = 0
					ReDim GrPoints(ND)
					' The group scale is taken from the HighGroup axis, but the group bounds LoX
					' and HiX come from the LowGroup axis.
					Dim XScale As Integer = Gr.Axis(Gr.Meta.HighGroup).Scale : Dim YScale As Integer = Gr.Axis(Gr.Meta.LoNum).Scale
					Dim LoX As Double = Gr.Axis(Gr.Meta.LowGroup).Ref.MinPlot : Dim HiX As Double = Gr.Axis(Gr.Meta.LowGroup).Ref.MaxPlot
					Dim LoY As Double = Gr.Axis(Gr.Meta.LoNum).Ref.MinPlot : Dim HiY As Double = Gr.Axis(Gr.Meta.LoNum).Ref.MaxPlot
					' These ±1.7E+308 values mean no value has been seen yet. Later code tests for
					' them to decide whether a range was found.
					Dim MinZ As Double = 1.7E+308 : Dim MaxZ As Double = -1.7E+308
					Dim MinY As Double = 1.7E+308 : Dim MaxY As Double = -1.7E+308
					Dim MinX As Double = 1.7E+308 : Dim MaxX As Double = -1.7E+308
					ReDim Rank(ND), iGrp1(ND), NGrp1(ND), Midrank(ND)
					Dim Rev As Boolean = False
					' iGroup maps a (Grp1, Grp2) pair to its combined Group, and iGrp1/iGrp2 map a
					' Group back to its parts.
					ReDim Gr.BD.iGroup(Gr.BD.NumGrp1s, Gr.BD.NumGrp2s)
					ReDim Gr.BD.iGrp1(Gr.BD.NumGroups)
					ReDim Gr.BD.iGrp2(Gr.BD.NumGroups)

					' Rev is True only when GraphicsInitType is not 2 and Gr.Ex.Custom is 0. In
					' that case the Y extremes are collected into MinX/MaxX and passed to
					' ScalePlotArray. Rev is reused later as the label-reversal flag.
					If Dat.SPL.GraphicsInitType <> 2 Then
						If Gr.Ex.Custom = 0 Then
							Rev = True
						End If
					End If

					For I = 1 To Dat.SPL.NumRows
						' Rows with F of zero or less contribute no points and do not affect any
						' range.
						If Dat.XYData(I).F > 0 Then
							' ValidateBoundedValue writes the checked values into GrpVar and VarY.
							' Only VarY coming back as -1.7E+308 causes a row to be dropped.
							PlotRenderer3.ValidateBoundedValue(Dat.XYData(I).Grp1, XScale, LoX, HiX, GrpVar, EV)
							PlotRenderer3.ValidateBoundedValue(Dat.XYData(I).Y, YScale, LoY, HiY, VarY, EV2)
							If VarY = -1.7E+308 Then
								'' Do nothing
							Else
								' CInt rounds a fractional F to the nearest integer, with halves
								' going to even, so F = 2.5 yields 2 copies. Every copy carries
								' identical fields.
								For J = 1 To CInt(Dat.XYData(I).F)
									N = N + 1
									If N > ND Then
										ND = ND + 1000

										ReDim Preserve GrPoints(ND)
										ReDim Preserve Rank(ND), iGrp1(ND), NGrp1(ND), Midrank(ND)
									End If
									' Rank stores the unscaled Y, so histogram bins work in data
									' units rather than axis units.
									Rank(N) = PlotFormFactory.UnscaleValue(VarY, Gr.Axis(Gr.Meta.LoNum).Scale, Gr.Axis(Gr.Meta.LoNum).LogBaseId)
									Midrank(N) = Dat.XYData(I).Group

									With GrPoints(N)
										.X = GrpVar : .Y = VarY : .Group = Dat.XYData(I).Group : .Grp1 = Dat.XYData(I).Grp1 : .Grp2 = Dat.XYData(I).Grp2
										.F = Dat.XYData(I).F : .Text = Dat.XYData(I).Text

										.YScaled = PlotFormFactory.UnscaleValue(GrPoints(N).Y, Gr.Axis(Gr.Meta.LoNum).Scale, Gr.Axis(Gr.Meta.LoNum).LogBaseId)

										' Only input types 4 to 7 carry per-point Y errors. Error
										' input types 0 and 1 validate UserDelta, type 2 validates
										' both bounds, and any other type leaves the errors unset.
										Select Case Dat.SPL.ProcDataInputType
											Case 4, 5, 6, 7
												Select Case Dat.SPL.YErrorInputType
													Case 0
														PlotRenderer3.ValidateBoundedValue(Dat.XYData(I).ErrY.UserDelta, YScale, LoY, HiY, ErrVal, EV2)
														GrPoints(N).ErrY.UserDelta = ErrVal
													Case 1
														PlotRenderer3.ValidateBoundedValue(Dat.XYData(I).ErrY.UserDelta, YScale, LoY, HiY, ErrVal, EV2)
														GrPoints(N).ErrY.UserDelta = ErrVal
													Case 2
														PlotRenderer3.ValidateBoundedValue(Dat.XYData(I).ErrY.UserUpperBound, YScale, LoY, HiY, ErrVal, EV2)
														GrPoints(N).ErrY.UserUpperBound = ErrVal
														PlotRenderer3.ValidateBoundedValue(Dat.XYData(I).ErrY.UserLowerBound, YScale, LoY, HiY, ErrVal, EV2)
														GrPoints(N).ErrY.UserLowerBound = ErrVal
													Case Else
												End Select
											Case Else
										End Select
									End With

									' Grp1, Grp2 and Group must stay within the bounds these
									' arrays were sized with. When points disagree, the last point
									' written sets the mapping.
									Gr.BD.iGroup(GrPoints(N).Grp1, GrPoints(N).Grp2) = GrPoints(N).Group
									Gr.BD.iGrp1(GrPoints(N).Group) = GrPoints(N).Grp1
									Gr.BD.iGrp2(GrPoints(N).Group) = GrPoints(N).Grp2
								Next J
								' The group range is widened once per accepted row, not once per
								' frequency copy.
								If GrpVar > MaxZ Then MaxZ = GrpVar
								If GrpVar < MinZ Then MinZ = GrpVar
								If Rev = True Then
									If VarY > MaxX Then MaxX = VarY
									If VarY < MinX Then MinX = VarY
								End If
							End If
						End If
					Next I
					Gr.PD.PointCount = N
					' Trimming to N lets downstream code treat the upper bound of each array as
					' the point count.
					ReDim Preserve GrPoints(N), Rank(N), iGrp1(N), NGrp1(N), Midrank(N)

					If Rev = True Then
						' ScalePlotArray gets the Y extremes gathered while Rev was set, so the
						' points are rescaled against the LoNum axis.
						Call ScalePlotArray(Gr.PD.PointCount, MinX, MaxX, Gr.Axis(Gr.Meta.LoNum), GrPoints, CType(Dat.SPL.ProcDataInputType, _ProcDataInputType))
					End If

					'' End set up data 
					Select Case Dat.SPL.ProcDataInputType
						' Input types 4 to 7 plot precomputed values with error bounds, and
						' UpdateMeanErrorRange alone widens MinY/MaxY. The other types go through
						' PreparePlotData, after which each Update*Range call can widen MinY/MaxY
						' for its own layer.
						Case 4, 5, 6, 7
							LoadPlotArrays(CType(Dat.SPL.YErrorInputType, _UserErrorInputType), Gr, GrPoints, Values, ErrorLo, ErrorHi, SortOrder, Start, GroupText, FiveNumberSummary)

							UpdateMeanErrorRange(MaxY, MinY, Gr, Values, ErrorLo, ErrorHi, SortOrder)
							' When user deltas are used and GraphicsInitType is 2, the error bar
							' line is turned off.
							If Dat.SPL.YErrorInputType = 0 Then

								If Dat.SPL.GraphicsInitType = 2 Then
									Gr.ErrBar.ShowLine = False
								End If

							End If

						Case Else
							PreparePlotData(Gr, GrPoints, Values, SortOrder, Start, GroupText, DensityTrace, TraceCells, FiveNumberSummary)
							UpdateBoxPlotRange(MaxY, MinY, Gr, FiveNumberSummary, Start, Values, SortOrder)
							UpdateErrorBarRange(MaxY, MinY, Gr, Values, SortOrder)
							UpdateDotPlotRange(MaxY, MinY, Gr, Values, SortOrder)
							UpdateDensityRange(MaxY, MinY, Gr, Values, SortOrder)
							UpdatePercentileRange(MaxY, MinY, Gr, Values, SortOrder)
							UpdateHistogramRange(MaxY, MinY, Gr, Values, SortOrder)
							' If no range helper moved a bound off its sentinel, the bound falls
							' back to the value at the last or first position of SortOrder.
							If Abs(MaxY) = 1.7E+308 Then
								MaxY = Values(SortOrder(Gr.PD.N))
							End If
							If Abs(MinY) = 1.7E+308 Then
								MinY = Values(SortOrder(1))
							End If
					End Select

					' With no points, the ranges are set to one unit starting at the last GrpVar
					' and VarY so that axis scaling never gets the sentinel pair. For example,
					' VarY = 5 gives MinY 5 and MaxY 6.
					If N = 0 Then
						'' Just so it won't crash
						MinZ = GrpVar : MaxZ = GrpVar + 1
						MinY = VarY : MaxY = VarY + 1
					End If

					If Gr.HP.Active Then
						Gr.HP.NumUniques = 0
						' Distinct Rank values are stored in Gr.HP.U only when their count does
						' not exceed Gr.HP.MaxUniques. Otherwise U is left as it was.
						Call ChartHelpers.ExtractDistinctValues(N, Rank, Gr.HP.NumUniques, UniqueValues)
						If Gr.HP.NumUniques <= Gr.HP.MaxUniques Then
							ReDim Gr.HP.U(Gr.HP.NumUniques)
							For J = 1 To Gr.HP.NumUniques
								Gr.HP.U(J) = UniqueValues(J)
							Next J
						End If

						' iGrp1 receives the point order computed from Rank, and NGrp1 lists each
						' point's Group in that order. For example, Midrank {1,2,1} with iGrp1
						' {2,3,1} gives NGrp1 {2,1,1}.
						Call ArraySorter.ArgSortDoubles(N, Rank, iGrp1)
						For J = 1 To N
							NGrp1(J) = Midrank(iGrp1(J))
						Next J
						Gr.HP.N = N
						Gr.HP.NumGroups = Dat.SPL.NumGroups
						Gr.HP.Bound1 = Gr.Meta.AxisLoc(0)
						Gr.HP.Bound2 = Gr.Meta.AxisLoc(1)
					End If
					'' Set Range
					Select Case Gr.NumFactors
						' Padding keeps the outer groups off the axis ends: one factor pads by 1
						' and two factors by 0.5. For example, groups 1 to 4 become 0 to 5 with
						' one factor. Other factor counts get no padding.
						Case 1 : MinZ = MinZ - 1 : MaxZ = MaxZ + 1
						Case 2 : MinZ = MinZ - 0.5 : MaxZ = MaxZ + 0.5
					End Select

					' Both group axes share one data range, so the opposite axis always matches.
					Gr.Axis(Gr.Meta.HighGroup).Ref.DataMax = MaxZ : Gr.Axis(Gr.Meta.HighGroup).Ref.DataMin = MinZ
					Gr.Axis(Gr.Meta.LowGroup).Ref.DataMax = MaxZ : Gr.Axis(Gr.Meta.LowGroup).Ref.DataMin = MinZ

					' For scale type 2, MinY and MaxY are used as exponents of base LogBaseId + 2.
					' For example, LogBaseId 8 and MaxY 3 give 10^3 = 1000.
					If Gr.Axis(Gr.Meta.LoNum).Scale = 2 Then
						MinY = System.Math.Pow(Gr.Axis(Gr.Meta.LoNum).LogBaseId + 2, MinY)
						MaxY = System.Math.Pow(Gr.Axis(Gr.Meta.LoNum).LogBaseId + 2, MaxY)
					End If

					' DataMin and DataMax are stored before the differences adjustment below, so
					' only the range passed to ApplyAxisScale is pulled to zero. For example, MinY
					' 2 and MaxY 7 scale the axis from 0 to 7 while DataMin stays 2.
					Gr.Axis(Gr.Meta.LoNum).Ref.DataMax = MaxY : Gr.Axis(Gr.Meta.LoNum).Ref.DataMin = MinY
					Gr.Axis(Gr.Meta.HiNum).Ref.DataMax = MaxY : Gr.Axis(Gr.Meta.HiNum).Ref.DataMin = MinY

					If Gr.ProcDataInputType = _ProcDataInputType.DiffsPlot Or Gr.ProcDataInputType = _ProcDataInputType.DiffsPlot1 Then
						If MaxY > 0 And MinY > 0 Then
							MinY = 0
						ElseIf MaxY < 0 And MinY < 0 Then
							MaxY = 0
						End If
					End If

					' This checkpoint comes before any label text is filled, so it can return
					' directly.
					If BroadcastWorker.CancellationPending Then Exit Sub

					ReDim Preserve GrPoints(N)

					' The flags shown on the numeric sides come from the LowGroup axis settings,
					' and the flags on the group sides come from the LoNum axis settings.
					AxisScaling.SetAxisSideFlags(Gr.Axis(Gr.Meta.LowGroup).Line.Active, Gr.Axis(Gr.Meta.LowGroup).Ref.Active, Gr.Meta.ShowAxis(Gr.Meta.LoNum), Gr.Meta.ShowAxis(Gr.Meta.HiNum))
					AxisScaling.SetAxisSideFlags(Gr.Axis(Gr.Meta.LoNum).Line.Active, Gr.Axis(Gr.Meta.LoNum).Ref.Active, Gr.Meta.ShowAxis(Gr.Meta.LowGroup), Gr.Meta.ShowAxis(Gr.Meta.HighGroup))

					''Store log scale information for later plotting
					Gr.PD.LogScale(iX) = Gr.Axis(Gr.Meta.HighGroup).Scale
					Gr.PD.LogScale(iY) = Gr.Axis(Gr.Meta.LoNum).Scale

					' Each call scales one axis pair from the padded range, with the group pair
					' using MinZ/MaxZ and the numeric pair using MinY/MaxY.
					Call PlotFormFactory.ApplyAxisScale(Gr.Axis(Gr.Meta.HighGroup), Gr.Axis(Gr.Meta.LowGroup), MinZ, MaxZ, False)
					Call PlotFormFactory.ApplyAxisScale(Gr.Axis(Gr.Meta.LoNum), Gr.Axis(Gr.Meta.HiNum), MinY, MaxY, False)

					''Round out histogram, set uniques
					If Gr.HP.Active Then
						' Histogram axes and counts are built after axis scaling, using Rank,
						' iGrp1 and NGrp1 as prepared earlier.
						Call HistogramAxis.ScaleHistogramAxes(N, Gr.HP, Gr.Axis(Gr.Meta.HiNum), Gr.Axis(Gr.Meta.LoNum))
						Call HistogramAxis.ComputeHistogram(Gr.HP, Rank, iGrp1, NGrp1)
					End If

					' Default error bar settings are applied only for PlotKind.Second.
					Select Case Gr.PlotType
						Case ZENDEZO.Enums.PlotKind.Second
							SetDefaultErrorbarFromType(CType(Dat.SPL.ProcDataInputType, _ProcDataInputType), CType(Dat.SPL.YErrorInputType, _UserErrorInputType), Gr.ErrBar, CType(Dat.SPL.GraphicsInitType, _GraphicsInitType), Dat.SPL.Labels)

					End Select

					' Each label filled here has a matching RestoreTextLine at RestoreLabels. When
					' adding a label, keep both lists in step.
					PlotRenderer3.FillTemplateText(Gr.Axis(Gr.Meta.HighGroup).Label, Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Axis(Gr.Meta.LowGroup).Label, Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Axis(Gr.Meta.LoNum).Label, Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Axis(Gr.Meta.HiNum).Label, Dat.SPL)

					PlotRenderer3.FillTemplateText(Gr.Labs.Title1(Side2), Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Labs.Title2(Side2), Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Labs.Title1(Side3), Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Labs.Title2(Side3), Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Labs.Title1(Side0), Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Labs.Title2(Side0), Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Labs.Title1(Side1), Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Labs.Title2(Side1), Dat.SPL)

					For I = 1 To Gr.Labs.NumComments
						PlotRenderer3.FillTemplateText(Gr.Labs.Comments(I), Dat.SPL)
					Next I

					PlotRenderer3.FillTemplateText(Gr.Legend.Label, Dat.SPL)
					PlotRenderer3.FillTemplateText(Gr.Legend.Label2, Dat.SPL)

					' From here on, cancellation jumps to RestoreLabels instead of returning, so
					' the filled text is undone. The Using blocks still dispose the graphics and
					' metafile when the jump leaves them.
					If BroadcastWorker.CancellationPending Then GoTo RestoreLabels

					' The numeric axes get their range from ComputeAxisRange, while the group axes
					' go through ComputeAxisScale, which also receives Gph and Dat.SPL.
					PlotRenderer3.ComputeAxisRange(Gr.Axis(Gr.Meta.LoNum))
					PlotRenderer3.ComputeAxisRange(Gr.Axis(Gr.Meta.HiNum))

					LegendDrawing.ComputeAxisScale(Gr.NumFactors, Gr.Axis(Gr.Meta.HighGroup), Dat.SPL, Gph, False)
					LegendDrawing.ComputeAxisScale(Gr.NumFactors, Gr.Axis(Gr.Meta.LowGroup), Dat.SPL, Gph, False)

					' Meta's X limits come from the HighGroup axis and its Y limits from the LoNum
					' axis. The Box bounds use the LowGroup and LoNum axes.
					Gr.Meta.Max(iX) = Gr.Axis(Gr.Meta.HighGroup).Ref.Maximum
					Gr.Meta.Min(iX) = Gr.Axis(Gr.Meta.HighGroup).Ref.Minimum

					Gr.Meta.Max(iY) = Gr.Axis(Gr.Meta.LoNum).Ref.Maximum
					Gr.Meta.Min(iY) = Gr.Axis(Gr.Meta.LoNum).Ref.Minimum
					Gr.Box.YMin = Gr.Axis(Gr.Meta.LoNum).Ref.Minimum
					Gr.Box.YMax = Gr.Axis(Gr.Meta.LoNum).Ref.Maximum
					Gr.Box.XMin = Gr.Axis(Gr.Meta.LowGroup).Ref.Minimum
					Gr.Box.XMax = Gr.Axis(Gr.Meta.LowGroup).Ref.Maximum
					ForestPlotRenderer.MeasureAxisLabels(Gr.Axis(Gr.Meta.LoNum), Gph, 0)
					ForestPlotRenderer.MeasureAxisLabels(Gr.Axis(Gr.Meta.HiNum), Gph, 0)
					ForestPlotRenderer.MeasureAxisLabels(Gr.Axis(Gr.Meta.LowGroup), Gph, 0)
					ForestPlotRenderer.MeasureAxisLabels(Gr.Axis(Gr.Meta.HighGroup), Gph, 0)

					Call PlotFormFactory.BuildExtraLines(Gr.NumExtraLines, Gr.ExtraLines, Gr.ExtraLineAddEnds, Gr.GridLine1(0), Gr.GridLine2(0), Gr.GridLine1(1), Gr.GridLine2(1))

					' ConnectLines becomes True when any connection line is switched on together
					' with its legend text label. One factor checks text labels 1 to 4, plus the
					' percentile form's LegendBP flag. Two factors check labels 1 to 8.
					Dim ConnectLines As Boolean = False
					Dim TotalBoxes As Integer
					If Gr.NumFactors = 1 Then
						' The number of groups marked visible is capped by
						' GlobalSettings.DefaultStartIndex through MinInt.
						TotalBoxes = SpecialFunctions.MinInt(Gr.BD.NumGrp1s, GlobalSettings.DefaultStartIndex)
						For I = 1 To TotalBoxes : Gr.Legend.GroupLabels(I).ShowGroup = True : Next I

						If Gr.Box.Side(0).ShowConnectBetween And Gr.Legend.TextLabels(1).Show Then ConnectLines = True
						If Gr.Box.ShowConnectBetween50 And Gr.Legend.TextLabels(2).Show Then ConnectLines = True
						If Gr.Box.Side(1).ShowConnectBetween And Gr.Legend.TextLabels(3).Show Then ConnectLines = True
						If Gr.Box.ShowConnectBetweenMeans And Gr.Legend.TextLabels(4).Show Then ConnectLines = True
						If Gr.Formtype = _FormType.PercentileFrm1 Then If Gr.LegendBP.Active = 1 Then ConnectLines = True
						LegendLayout.UpdateGroupLegendVisibility(Gr.BD.NumGrp1s, ConnectLines, Gr.Legend)
					Else
						TotalBoxes = SpecialFunctions.MinInt(Gr.BD.NumGrp2s, GlobalSettings.DefaultStartIndex)
						For I = 1 To TotalBoxes : Gr.Legend.GroupLabels(I).ShowGroup = True : Next I

						If Gr.Box.Side(0).ShowConnectBetween And Gr.Legend.TextLabels(1).Show Then ConnectLines = True
						If Gr.Box.ShowConnectBetween50 And Gr.Legend.TextLabels(2).Show Then ConnectLines = True
						If Gr.Box.Side(1).ShowConnectBetween And Gr.Legend.TextLabels(3).Show Then ConnectLines = True
						If Gr.Box.Side(0).ShowConnectWithin And Gr.Legend.TextLabels(4).Show Then ConnectLines = True
						If Gr.Box.ShowConnectWithin50 And Gr.Legend.TextLabels(5).Show Then ConnectLines = True
						If Gr.Box.Side(1).ShowConnectWithin And Gr.Legend.TextLabels(6).Show Then ConnectLines = True
						If Gr.Box.ShowConnectBetweenMeans And Gr.Legend.TextLabels(7).Show Then ConnectLines = True
						If Gr.Box.ShowConnectWithinMeans And Gr.Legend.TextLabels(8).Show Then ConnectLines = True
						LegendLayout.UpdateGroupLegendVisibility(Gr.BD.NumGrp2s, ConnectLines, Gr.Legend)

					End If
					' Legend entries are built in two passes. Between them, Entry is reallocated
					' without Preserve to NumEntries + 10 slots, which discards the first pass's
					' entries.
					LegendLayout.LayoutLegendTitles(1, Gr.Legend, Gph)

					DrawLegendEntries(1, Gr, Gph)

					ReDim Gr.Legend.Entry(Gr.Legend.NumEntries + 10)
					DrawLegendEntries(2, Gr, Gph)

					LegendLayout.FitLegendLayout(Gr.PD.DataWidth, Gr.PD.DataHeight, Gr.Legend)

					If BroadcastWorker.CancellationPending Then GoTo RestoreLabels

					Call ArrangeLayout(Gr, Gph)

					' The background fill and frame read Meta.RightEdge and Meta.Bottom, and the
					' interior reads AxisLoc and iExtend, so these must follow ArrangeLayout.
					If Gr.PD.ShowBackgroundFill Then Call AxisHelper.FillRect(Gr.PD.BackgroundTransparency, Gr.PD.BackgroundFill, 0, Gr.Meta.RightEdge, 0, Gr.Meta.Bottom, Gph)
					If Gr.PD.ShowBackgroundFrame Then Call AxisHelper.DrawBoxOutline(Gr.PD.BackgroundFrame, 0, Gr.Meta.RightEdge, 0, Gr.Meta.Bottom, Gph)

					Dim X1, X2, Y1, Y2 As Integer
					' The interior rectangle extends past each axis by that side's iExtend. For
					' example, AxisLoc(0) = 100 and iExtend(0) = 5 give X1 = 95.
					X1 = Gr.Meta.AxisLoc(Side0) - Gr.Meta.iExtend(Side0)
					X2 = Gr.Meta.AxisLoc(Side1) + Gr.Meta.iExtend(Side1)
					Y1 = Gr.Meta.AxisLoc(Side2) - Gr.Meta.iExtend(Side2)
					Y2 = Gr.Meta.AxisLoc(Side3) + Gr.Meta.iExtend(Side3)
					If Gr.PD.ShowInteriorFill Then Call AxisHelper.FillRect(Gr.PD.InteriorTransparency, Gr.PD.InteriorFill, X1, X2, Y1, Y2, Gph)

					'' Set axis scale information here
					ChartRenderer2.ComputeSlopeIntercept(Gr.Meta.Min(iY), Gr.Meta.Max(iY), SpecialFunctions.ToDoubleOrDefault(Gr.Meta.AxisLoc(Gr.Meta.LowGroup), 0), SpecialFunctions.ToDoubleOrDefault(Gr.Meta.AxisLoc(Gr.Meta.HighGroup), 0), Gr.Meta.Intercept(iY), Gr.Meta.Slope(iY))
					ChartRenderer2.ComputeSlopeIntercept(Gr.Meta.Min(iX), Gr.Meta.Max(iX), SpecialFunctions.ToDoubleOrDefault(Gr.Meta.AxisLoc(Gr.Meta.LoNum), 0), SpecialFunctions.ToDoubleOrDefault(Gr.Meta.AxisLoc(Gr.Meta.HiNum), 0), Gr.Meta.Intercept(iX), Gr.Meta.Slope(iX))

					' Both axes of a pair share one mapping, so drawing on either side places
					' values identically.
					Gr.Axis(Gr.Meta.LowGroup).Intercept = Gr.Meta.Intercept(iX) : Gr.Axis(Gr.Meta.LowGroup).Slope = Gr.Meta.Slope(iX)
					Gr.Axis(Gr.Meta.HighGroup).Intercept = Gr.Meta.Intercept(iX) : Gr.Axis(Gr.Meta.HighGroup).Slope = Gr.Meta.Slope(iX)
					Gr.Axis(Gr.Meta.LoNum).Intercept = Gr.Meta.Intercept(iY) : Gr.Axis(Gr.Meta.LoNum).Slope = Gr.Meta.Slope(iY)
					Gr.Axis(Gr.Meta.HiNum).Intercept = Gr.Meta.Intercept(iY) : Gr.Axis(Gr.Meta.HiNum).Slope = Gr.Meta.Slope(iY)

					If BroadcastWorker.CancellationPending Then GoTo RestoreLabels

					' The -1 pass prepares tick labels on all four axes before any layer is drawn.
					' Later calls pass the draw-step code instead.
					AxisHelper.DefineTickLabels(-1, Gr.Axis(Gr.Meta.LoVert), Gr.Meta, Gph)
					AxisHelper.DefineTickLabels(-1, Gr.Axis(Gr.Meta.HiVert), Gr.Meta, Gph)
					AxisHelper.DefineTickLabels(-1, Gr.Axis(Gr.Meta.HiHort), Gr.Meta, Gph)
					AxisHelper.DefineTickLabels(-1, Gr.Axis(Gr.Meta.LoHort), Gr.Meta, Gph)

					'' Do internal labels and setup here after box parameters
					'' are specified
					Call NormalizeDensities(Gr, GrPoints, Values, SortOrder, Start, DensityTrace, TraceCells, FiveNumberSummary)

					' The loop below walks Gr.SubOrder from 0 to Gr.NumOrderDisplayed, so it must
					' follow AssignObjectOrder.
					Call AssignObjectOrder(Gr)

					PlotFormFactory.FillIndexTable(0, iSeed, Seeds)

					Dim TestActive As Boolean
					' Each SubOrder code draws one layer. The codes are: 0 titles, 1 axis labels,
					' 2 and 3 grids with extra lines, 4 and 7 axis lines, 5 and 8 axis labels, 6
					' and 9 ticks, 10 to 17 violin components, 18 lines, 19 extra symbols, 20
					' comments and 21 legend. Other codes draw nothing. Cancellation is checked
					' before every layer.
					For I = 0 To Gr.NumOrderDisplayed
						If BroadcastWorker.CancellationPending Then GoTo RestoreLabels
						Select Case Gr.SubOrder(I)
							Case 0
								' Titles on sides 2 and 3 span the horizontal axis extent with
								' DrawTextLineOffset, while titles on sides 0 and 1 span the
								' vertical extent with DrawTextLine.
								Call PlotRenderer3.DrawTextLineOffset(Gr.Meta.AxisLoc(Side0), Gr.Meta.AxisLoc(Side1), Gr.Meta.iPlot(Side0), Gr.Meta.iPlot(Side1), Gr.Meta.Title1(Side2), Side2, Gr.Labs.Title1(Side2), Gph)
								Call PlotRenderer3.DrawTextLineOffset(Gr.Meta.AxisLoc(Side0), Gr.Meta.AxisLoc(Side1), Gr.Meta.iPlot(Side0), Gr.Meta.iPlot(Side1), Gr.Meta.Title2(Side2), Side2, Gr.Labs.Title2(Side2), Gph)
								Call PlotRenderer3.DrawTextLineOffset(Gr.Meta.AxisLoc(Side0), Gr.Meta.AxisLoc(Side1), Gr.Meta.iPlot(Side0), Gr.Meta.iPlot(Side1), Gr.Meta.Title1(Side3), Side3, Gr.Labs.Title1(Side3), Gph)
								Call PlotRenderer3.DrawTextLineOffset(Gr.Meta.AxisLoc(Side0), Gr.Meta.AxisLoc(Side1), Gr.Meta.iPlot(Side0), Gr.Meta.iPlot(Side1), Gr.Meta.Title2(Side3), Side3, Gr.Labs.Title2(Side3), Gph)
								Call PlotRenderer3.DrawTextLine(Gr.Meta.Title1(Side0), Gr.Meta.AxisLoc(Side2), Gr.Meta.AxisLoc(Side3), Side0, Gr.Labs.Title1(Side0), Gph)
								Call PlotRenderer3.DrawTextLine(Gr.Meta.Title2(Side0), Gr.Meta.AxisLoc(Side2), Gr.Meta.AxisLoc(Side3), Side0, Gr.Labs.Title2(Side0), Gph)
								Call PlotRenderer3.DrawTextLine(Gr.Meta.Title1(Side1), Gr.Meta.AxisLoc(Side2), Gr.Meta.AxisLoc(Side3), Side1, Gr.Labs.Title1(Side1), Gph)
								Call PlotRenderer3.DrawTextLine(Gr.Meta.Title2(Side1), Gr.Meta.AxisLoc(Side2), Gr.Meta.AxisLoc(Side3), Side1, Gr.Labs.Title2(Side1), Gph)

							Case 1
								Call PlotRenderer3.DrawTextLineOffset(Gr.Meta.AxisLoc(Side0), Gr.Meta.AxisLoc(Side1), Gr.Meta.AxisLoc(Side0), Gr.Meta.AxisLoc(Side1), Gr.Meta.AxisLabelLoc(Side2), Gr.Meta.HiHort, Gr.Axis(Gr.Meta.HiHort).Label, Gph)
								Call PlotRenderer3.DrawTextLineOffset(Gr.Meta.AxisLoc(Side0), Gr.Meta.AxisLoc(Side1), Gr.Meta.AxisLoc(Side0), Gr.Meta.AxisLoc(Side1), Gr.Meta.AxisLabelLoc(Side3), Gr.Meta.LoHort, Gr.Axis(Gr.Meta.LoHort).Label, Gph)
								Call PlotRenderer3.DrawTextLine(Gr.Meta.AxisLabelLoc(Side0), Gr.Meta.AxisLoc(Side2), Gr.Meta.AxisLoc(Side3), Gr.Meta.LoVert, Gr.Axis(Gr.Meta.LoVert).Label, Gph)
								Call PlotRenderer3.DrawTextLine(Gr.Meta.AxisLabelLoc(Side1), Gr.Meta.AxisLoc(Side2), Gr.Meta.AxisLoc(Side3), Gr.Meta.HiVert, Gr.Axis(Gr.Meta.HiVert).Label, Gph)

							Case 2
								' Grid lines come from only one horizontal axis: HiHort if it has
								' any active grid, otherwise LoHort. The vertical case below
								' follows the same rule with LoVert first.
								TestActive = False
								If Gr.Axis(Gr.Meta.HiHort).GridMajor.Active Then TestActive = True
								If Gr.Axis(Gr.Meta.HiHort).GridMinor.Active Then TestActive = True
								If TestActive Then AxisHelper.DefineTickLabels(2, Gr.Axis(Gr.Meta.HiHort), Gr.Meta, Gph)
								If TestActive = False Then
									If Gr.Axis(Gr.Meta.LoHort).GridMajor.Active Then TestActive = True
									If Gr.Axis(Gr.Meta.LoHort).GridMinor.Active Then TestActive = True
									If TestActive Then AxisHelper.DefineTickLabels(2, Gr.Axis(Gr.Meta.LoHort), Gr.Meta, Gph)
								End If

								Call AxisHelper.DrawExtraLines2(0, Gr.Meta, Gr.NumExtraLines, Gr.ExtraLines, Gr.ExtraLineAddEnds, Gr.Axis(Gr.Meta.LoVert), Gr.Axis(Gr.Meta.HiHort), Gph)

							Case 3
								TestActive = False
								If Gr.Axis(Gr.Meta.LoVert).GridMajor.Active Then TestActive = True
								If Gr.Axis(Gr.Meta.LoVert).GridMinor.Active Then TestActive = True
								If TestActive Then AxisHelper.DefineTickLabels(3, Gr.Axis(Gr.Meta.LoVert), Gr.Meta, Gph)
								If TestActive = False Then
									If Gr.Axis(Gr.Meta.HiVert).GridMajor.Active Then TestActive = True
									If Gr.Axis(Gr.Meta.HiVert).GridMinor.Active Then TestActive = True
									If TestActive Then AxisHelper.DefineTickLabels(3, Gr.Axis(Gr.Meta.HiVert), Gr.Meta, Gph)
								End If

								Call AxisHelper.DrawExtraLines2(1, Gr.Meta, Gr.NumExtraLines, Gr.ExtraLines, Gr.ExtraLineAddEnds, Gr.Axis(Gr.Meta.LoVert), Gr.Axis(Gr.Meta.HiHort), Gph)

							Case 4
								' Line.Active is compared to the integer 1 here, unlike the
								' boolean grid and tick flags.
								If Gr.Axis(Gr.Meta.HiHort).Line.Active = 1 Then
									AxisHelper.DefineTickLabels(4, Gr.Axis(Gr.Meta.HiHort), Gr.Meta, Gph)
								End If

								If Gr.Axis(Gr.Meta.LoHort).Line.Active = 1 Then
									AxisHelper.DefineTickLabels(4, Gr.Axis(Gr.Meta.LoHort), Gr.Meta, Gph)

								End If
							Case 5
								Rev = False
								' For horizontal labels, Rev is True only when
								' ReverseGroupAxisOrder is set and the orientation is 0.
								If Gr.ReverseGroupAxisOrder Then Rev = IIf(Gr.PD.Orientation = 0, True, False)
								If Gr.Axis(Gr.Meta.HiHort).Ref.Active Then _
									Call ChartRenderer2.DrawAxisLabels(Gr.Axis(Gr.Meta.HiHort), Gph, Rev)
								If Gr.Axis(Gr.Meta.LoHort).Ref.Active Then _
									Call ChartRenderer2.DrawAxisLabels(Gr.Axis(Gr.Meta.LoHort), Gph, Rev)
							Case 6
								TestActive = False
								' Unlike grids, ticks are checked and drawn for each horizontal
								' axis independently.
								If Gr.Axis(Gr.Meta.HiHort).TickMajor.Active Then TestActive = True
								If Gr.Axis(Gr.Meta.HiHort).TickMinor.Active Then TestActive = True
								If TestActive Then AxisHelper.DefineTickLabels(6, Gr.Axis(Gr.Meta.HiHort), Gr.Meta, Gph)
								TestActive = False
								If Gr.Axis(Gr.Meta.LoHort).TickMajor.Active Then TestActive = True
								If Gr.Axis(Gr.Meta.LoHort).TickMinor.Active Then TestActive = True
								If TestActive Then AxisHelper.DefineTickLabels(6, Gr.Axis(Gr.Meta.LoHort), Gr.Meta, Gph)

							Case 7
								If Gr.Axis(Gr.Meta.LoVert).Line.Active = 1 Then

									AxisHelper.DefineTickLabels(7, Gr.Axis(Gr.Meta.LoVert), Gr.Meta, Gph)
								End If
								If Gr.Axis(Gr.Meta.HiVert).Line.Active = 1 Then
									AxisHelper.DefineTickLabels(7, Gr.Axis(Gr.Meta.HiVert), Gr.Meta, Gph)
								End If

							Case 8
								' For vertical labels, Rev is True only when ReverseGroupAxisOrder
								' is not set and the orientation is 1.
								Rev = False
								If Gr.ReverseGroupAxisOrder Then
									Rev = False
								Else
									Rev = IIf(Gr.PD.Orientation = 1, True, False)
								End If
								If Gr.Axis(Gr.Meta.LoVert).Ref.Active Then Call ChartRenderer2.DrawAxisLabels(Gr.Axis(Gr.Meta.LoVert), Gph, Rev)
								If Gr.Axis(Gr.Meta.HiVert).Ref.Active Then Call ChartRenderer2.DrawAxisLabels(Gr.Axis(Gr.Meta.HiVert), Gph, Rev)
							Case 9
								TestActive = False
								If Gr.Axis(Gr.Meta.LoVert).TickMajor.Active Then TestActive = True
								If Gr.Axis(Gr.Meta.LoVert).TickMinor.Active Then TestActive = True
								If TestActive Then AxisHelper.DefineTickLabels(9, Gr.Axis(Gr.Meta.LoVert), Gr.Meta, Gph)
								TestActive = False
								If Gr.Axis(Gr.Meta.HiVert).TickMajor.Active Then TestActive = True
								If Gr.Axis(Gr.Meta.HiVert).TickMinor.Active Then TestActive = True
								If TestActive Then AxisHelper.DefineTickLabels(9, Gr.Axis(Gr.Meta.HiVert), Gr.Meta, Gph)

							Case 10
								' Violin components 10, 11, 12, 14 and 15 are drawn
								' unconditionally. Components 13, 16 and 17 are drawn only when
								' their option flags are set.
								Call DrawViolinComponent(10, Gr, Values, SortOrder, Start, GroupText, DensityTrace, TraceCells, FiveNumberSummary, Gph)

							Case 11
								Call DrawViolinComponent(11, Gr, Values, SortOrder, Start, GroupText, DensityTrace, TraceCells, FiveNumberSummary, Gph)

							Case 12
								Call DrawViolinComponent(12, Gr, Values, SortOrder, Start, GroupText, DensityTrace, TraceCells, FiveNumberSummary, Gph)

							Case 15
								Call DrawViolinComponent(15, Gr, Values, SortOrder, Start, GroupText, DensityTrace, TraceCells, FiveNumberSummary, Gph)

							Case 14
								Call DrawViolinComponent(14, Gr, Values, SortOrder, Start, GroupText, DensityTrace, TraceCells, FiveNumberSummary, Gph)

							Case 16
								' TestShow becomes 1 if any within, between or mean connection is
								' on, and only then is component 16 drawn.
								Dim TestShow As Integer = 0
								If Gr.Box.Side(0).ShowConnectWithin Then TestShow = 1
								If Gr.Box.Side(1).ShowConnectWithin Then TestShow = 1
								If Gr.Box.Side(0).ShowConnectBetween Then TestShow = 1
								If Gr.Box.Side(1).ShowConnectBetween Then TestShow = 1
								If Gr.Box.ShowConnectBetween50 Then TestShow = 1

								If Gr.Box.ShowConnectWithin50 Then TestShow = 1
								If Gr.Box.ShowConnectBetweenMeans Then TestShow = 1
								If Gr.Box.ShowConnectWithinMeans Then TestShow = 1
								If TestShow Then _
									Call DrawViolinComponent(16, Gr, Values, SortOrder, Start, GroupText, DensityTrace, TraceCells, FiveNumberSummary, Gph)

							Case 17
								If Gr.Box.Side(0).ShowBoxExtensions Or Gr.Box.Side(1).ShowBoxExtensions Or Gr.Box.ShowMedianExtension Then _
									Call DrawViolinComponent(17, Gr, Values, SortOrder, Start, GroupText, DensityTrace, TraceCells, FiveNumberSummary, Gph)

							Case 13
								If Gr.Box.ShowDotPlot Then _
									Call DrawViolinComponent(13, Gr, Values, SortOrder, Start, GroupText, DensityTrace, TraceCells, FiveNumberSummary, Gph)

							Case 18
								If Gr.NumLines > 0 Then _
									Call AxisHelper.DrawActiveLines(Gr.Meta.Rotated, Gr.NumLines, Gr.Line, Gr.Meta, Gr.Axis(Gr.Meta.LoVert), Gr.Axis(Gr.Meta.HiHort), Gph)

							Case 19
								If Gr.ExtraSymbols.NumRefs > 0 Then _
									Call PlotExtraSymbols(Gr, Gph)

							Case 20
								For J = 1 To Gr.Labs.NumComments
									Call AxisHelper.DrawComment(Gr.Meta.Rotated, Gr.Labs.Comments(J), Gr.Axis(Gr.Meta.LoVert), Gr.Axis(Gr.Meta.LoHort), Gr.Meta, Gph)
								Next J
							Case 21
								If Gr.Legend.ShowLegend Then
									Call DrawLegend(Gr, Gph)
								End If
						End Select
					Next I

				End Using
			End Using

' This point is reached both after a full draw and after a cancellation jump. Every template text
' filled earlier is restored here, so Gr keeps its original label text for the next call.
RestoreLabels:
			PlotRenderer3.RestoreTextLine(Gr.Axis(Gr.Meta.HighGroup).Label)
			PlotRenderer3.RestoreTextLine(Gr.Axis(Gr.Meta.LowGroup).Label)
			PlotRenderer3.RestoreTextLine(Gr.Axis(Gr.Meta.LoNum).Label)
			PlotRenderer3.RestoreTextLine(Gr.Axis(Gr.Meta.HiNum).Label)
			PlotRenderer3.RestoreTextLine(Gr.Labs.Title1(Side2))
			PlotRenderer3.RestoreTextLine(Gr.Labs.Title2(Side2))
			PlotRenderer3.RestoreTextLine(Gr.Labs.Title1(Side3))
			PlotRenderer3.RestoreTextLine(Gr.Labs.Title2(Side3))
			PlotRenderer3.RestoreTextLine(Gr.Labs.Title1(Side0))
			PlotRenderer3.RestoreTextLine(Gr.Labs.Title2(Side0))
			PlotRenderer3.RestoreTextLine(Gr.Labs.Title1(Side1))
			PlotRenderer3.RestoreTextLine(Gr.Labs.Title2(Side1))
			For I = 1 To Gr.Labs.NumComments
				PlotRenderer3.RestoreTextLine(Gr.Labs.Comments(I))
			Next I
			PlotRenderer3.RestoreTextLine(Gr.Legend.Label)
			PlotRenderer3.RestoreTextLine(Gr.Legend.Label2)

		End Sub

	End Module
End Namespace
