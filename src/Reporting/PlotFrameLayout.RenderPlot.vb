' Renders one group-sequential plot into a metafile while running under a BackgroundWorker,
' reading rows and settings from plotIn and writing all derived state into plot. It copies
' settings, opens the metafile and a Graphics on it, then filters the input rows into frame 0
' (plotted points per group) and has CollectSeriesPoints fill one frame for each active series.
' The X and Y ranges found while filtering drive axis scaling. Labels are then filled from
' templates, the legend is built in two passes, the frame is laid out and pixel slopes and
' intercepts are computed. Drawing follows the order in PaintListBoxOrder, and cancellation is
' checked between stages.
Namespace Reporting
Partial Module PlotFrameLayout

	''' <summary>
	''' Both structures are passed ByRef, and several plotIn.SPL fields (CurveFitFlag, ShowAlpha,
	''' MetaFileName) are written here as well as read. The worker is only polled for
	''' CancellationPending; an early Exit Sub leaves the Using blocks, so the Graphics and the
	''' metafile are still disposed.
	''' </summary>
	Public Sub RenderPlot(ByRef plotIn As GroupSequentialPlotSetup.GSPlotInType, ByRef plot As GroupSequentialPlotSetup.GSPlotType, ByRef worker As System.ComponentModel.BackgroundWorker)

		' The plot works on its own copy of the parameters from the input, so the later
		' BuildActiveLabels call and the ShowItem and LineUpDown reads use this copy.
		plot.GSParms = plotIn.SPL.GSParms.Clone()

		' The same curve-fit value is stored on both the output plot and the input settings, so
		' the two agree after the call.
		plot.CurveFitFlag = 3
		plotIn.SPL.CurveFitFlag = 3

		'--- Initialize the meta plot file and set its landscape/ portrait
		'    orientation.

		plot.Meta.InitializeAxes(plot.PlotData.Orientation)

		' Arrays are allocated before any PlotData fields such as NumGroups, PointCount or
		' LogScale are filled further down.
		plot.PlotData.AllocateArrays()

		plot.PlotSubType = plotIn.SPL.PlotSubType

		' ShowAlpha is assigned 1 just before the Select, so the Case 1 branch runs and both
		' AlphaFlag and NoIntFlag become 0.
		plotIn.SPL.ShowAlpha = 1

		Select Case plotIn.SPL.ShowAlpha
			Case 0
				plot.AlphaFlag = 1
				plot.NoIntFlag = 1

			Case 1
				plot.AlphaFlag = 0
				plot.NoIntFlag = 0
		End Select

		' The alpha and no-interval input values are copied whichever flag branch was taken above.
		plot.Alpha_In = plotIn.SPL.Alpha
		plot.NoInt_In = plotIn.SPL.NoInt

		'if the output file name is blank, set it to temp.mta.
		If (PathHelper.IsEmptyName(plotIn.SPL.MetaFileName) <> 0) Then
			' The helper receives the SPL field itself, so any default name it sets is what
			' plot.MFName picks up on the next line.
			PathHelper.SetDefaultFileName(plotIn.SPL.MetaFileName)
		End If

		' Taken after the default-name step so the metafile is created under the final name.
		plot.MFName = plotIn.SPL.MetaFileName

		'--- Open the meta file and create the graphics object.
		Using metaFile As System.Drawing.Imaging.Metafile = PlotFormFactory.CreateMetafile(plot.MFName)
			' Returning here happens before any Graphics exists, and the plot has settings copied
			' and arrays allocated but nothing drawn.
			If (IsNothing(metaFile)) Then
				Exit Sub
			End If

			' Every drawing and text-measuring call below goes through this Graphics, so it must
			' stay open until the end of the paint loop.
			Using gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(metaFile)

				'--- Set the graphics object properties.
				gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
				' The text rendering hint comes from a global setting, so text quality in the
				' metafile depends on that shared value rather than on the plot.
				gr.TextRenderingHint = GlobalSettings.ResultPrecision


				'--- Initialize the axes data (e.g., label, linestyle)
				AxisHelper.ApplyAxisLabels(plot.Axis, plotIn.SPL.Labels)

				'--- Arbitrarily set the reference line for the bottom and left axes.

				PlotFormFactory.SyncOppositeAxes(plot.Axis(2), plot.Axis(0))
				' Axis slots follow the layout used by the drawing code below: 0 and 1 are the Y1
				' and Y2 axes, 2 and 3 the X1 and X2 axes. Here the two X slots are each paired
				' with a Y slot.
				PlotFormFactory.SyncOppositeAxes(plot.Axis(3), plot.Axis(1))

				'--- Initialize the base points for the horizontal and vertical axes
				AxisScaling.LoadAxisParams(2, plot.Axis(2))
				' The first argument matches the array slot of the axis being loaded.
				AxisScaling.LoadAxisParams(3, plot.Axis(3))

				' The Y axes are loaded after the X axes.
				AxisScaling.LoadAxisParams(0, plot.Axis(0))
				AxisScaling.LoadAxisParams(1, plot.Axis(1))

				'--- Compute the number of symbols and symbol text.
				plot.PlotData.NumGroups = plotIn.SPL.NumGroups

				'--- Compute the number of symbols based on the number of groups

				Dim numSymbols As Integer = SpecialFunctions.MinInt(GlobalSettings.DefaultStartIndex, plot.PlotData.NumGroups)

				' Only Id2 of this counter is set here.
				Dim groupCount As LegendStructures.GroupCounter
				groupCount.Id2 = 0

				' The sort buffers and the ranking call further down are guarded by this local
				' flag, which starts False.
				Dim sortFlag As Boolean = False

				Dim sortX As Double() = Nothing
				Dim sortRow As Integer() = Nothing
				Dim sortFreq As Double() = Nothing
				Dim sortWeight As Double() = Nothing
				Dim sortGroup As Double() = Nothing

				If (sortFlag) Then

					' The buffers are sized NumRows + 1 so they can be indexed by the 1-based
					' point count.
					ReDim sortX(plotIn.SPL.NumRows)
					ReDim sortRow(plotIn.SPL.NumRows)
					ReDim sortFreq(plotIn.SPL.NumRows)
					ReDim sortWeight(plotIn.SPL.NumRows)
					ReDim sortGroup(plotIn.SPL.NumRows)

				End If

				'--- Initialize the symbols with group text

				For symbolIndex As Integer = 1 To numSymbols
					' Labels are copied for group indices 1 to numSymbols, which comes from MinInt
					' of DefaultStartIndex and the group count.
					plot.Symbols.Group(symbolIndex).Text = plotIn.SPL.GroupName(symbolIndex)
					' Extra text is appended only to the entry at index DefaultStartIndex, and
					' only when there are more groups than that index.
					If (plot.PlotData.NumGroups > GlobalSettings.DefaultStartIndex AndAlso symbolIndex = GlobalSettings.DefaultStartIndex) Then
						plot.Symbols.Group(symbolIndex).Text = plot.Symbols.Group(symbolIndex).Text & StringTable.ReadString(393449)
					End If
				Next symbolIndex

				'--- Assign other symbol flags
				plot.Symbols.Group(1) = plot.SymZ.Clone()
				' Symbol slots 1 to 5 are taken from the five per-series symbols, in the same
				' numbering that ShowSym and ShowItem use below.
				plot.Symbols.Group(2) = plot.SymEff1.Clone()
				plot.Symbols.Group(3) = plot.SymEff2.Clone()
				plot.Symbols.Group(4) = plot.SymFut1.Clone()
				plot.Symbols.Group(5) = plot.SymFut2.Clone()

				'--- Check if the ShowCrossedSyms

				Select Case plot.ShowCrossedSyms
					' ShowCrossedSyms chooses what slots 6 and 7 hold: 0 gives the plain Z symbol
					' in both, 1 gives the separate Zeff and Zfut symbols. Other values leave both
					' slots unchanged.
					Case 0
						plot.Symbols.Group(6) = plot.SymZ.Clone()
						plot.Symbols.Group(7) = plot.SymZ.Clone()

					Case 1
						plot.Symbols.Group(6) = plot.SymZeff.Clone()
						plot.Symbols.Group(7) = plot.SymZfut.Clone()

				End Select

				'--- Initialize the graph segments.
				Dim curves As LegendStructures.CurveHolder
				' FrameCount counts series frames. Frame 0 is kept for the per-group points, so
				' series frames are numbered from 1.
				curves.FrameCount = 0
				ReDim curves.RunIndices(20)

				' Series frames are numbered in the order Z, Eff1, Eff2, Fut1, Fut2, skipping
				' inactive ones. If only Z and Fut1 are in use, LineZ.ID is 1 and LineFut1.ID is
				' 2. A series' line and its vertical-line twin share one frame ID.
				If (plot.LineZ.Active Or plot.ShowSym(1) Or plot.VLineZ.Active) Then
					curves.FrameCount += 1
					plot.LineZ.ID = curves.FrameCount
					plot.VLineZ.ID = curves.FrameCount
				End If

				' This runs before any ShowItem flag is tested below, so the frame-allocation
				' checks see whatever it leaves in GSParms.
				plot.GSParms.BuildActiveLabels()

				If (plot.GSParms.ShowItem(2) <> 0) Then
					' Besides its own line, symbol and vertical line, Eff1 also gets a frame when
					' fill 2 (to the axis) or fills 6 and 8 (between it and Fut1 or Eff2) are
					' shown. The paint cases for those fills read this frame.
					If (plot.LineEff1.Active Or plot.ShowSym(2) Or plot.VLineEff1.Active Or plot.FillShow(6) Or plot.FillShow(8) Or plot.FillShow(2)) Then

						curves.FrameCount += 1
						plot.LineEff1.ID = curves.FrameCount
						plot.VLineEff1.ID = curves.FrameCount
					End If
				End If

				If (plot.GSParms.ShowItem(3) <> 0) Then
					' Eff2 takes part in fills 7 and 8 and owns fill 3, so any of those keeps its
					' frame allocated.
					If (plot.LineEff2.Active Or plot.ShowSym(3) Or plot.VLineEff2.Active Or plot.FillShow(7) Or plot.FillShow(8) Or plot.FillShow(3)) Then

						curves.FrameCount += 1
						plot.LineEff2.ID = curves.FrameCount
						plot.VLineEff2.ID = curves.FrameCount
					End If
				End If

				If (plot.GSParms.ShowItem(4) <> 0) Then
					' Fut1 takes part in fills 6 and 9 and owns fill 4.
					If (plot.LineFut1.Active Or plot.ShowSym(4) Or plot.VLineFut1.Active Or plot.FillShow(6) Or plot.FillShow(9) Or plot.FillShow(4)) Then

						curves.FrameCount += 1
						plot.LineFut1.ID = curves.FrameCount
						plot.VLineFut1.ID = curves.FrameCount
					End If
				End If

				If (plot.GSParms.ShowItem(5) <> 0) Then
					' Fut2 takes part in fills 7 and 9 and owns fill 5.
					If (plot.LineFut2.Active Or plot.ShowSym(5) Or plot.VLineFut2.Active Or plot.FillShow(7) Or plot.FillShow(9) Or plot.FillShow(5)) Then

						curves.FrameCount += 1
						plot.LineFut2.ID = curves.FrameCount
						plot.VLineFut2.ID = curves.FrameCount
					End If
				End If

				'--- Allocate graph data
				ReDim curves.Runs(curves.FrameCount)

				'--- Define the data for each group in graph 1

				Dim groupCurves As LegendStructures.CurveHolder

				' groupCurves gets a single run with one entry slot per group; only the sizing is
				' done here.
				ReDim groupCurves.Runs(0)
				ReDim groupCurves.Runs(0).Entries(plot.PlotData.NumGroups)

				' The per-group X bounds are indexed from 1 to NumGroups. They start at the
				' ±1.0E+308 sentinels set in the loop below, so the first kept point in a group
				' replaces both.
				Dim groupMax(plot.PlotData.NumGroups) As Double
				Dim groupMin(plot.PlotData.NumGroups) As Double

				' Every frame from 0 to FrameCount gets an Entries array sized by the group count,
				' but only frame 0 gets per-group point buffers here. Series frames are left for
				' CollectSeriesPoints to fill.
				For frame As Integer = 0 To curves.FrameCount

					curves.Runs(frame).Level = plot.PlotData.NumGroups
					ReDim curves.Runs(frame).Entries(plot.PlotData.NumGroups)

					If (frame = 0) Then

						For grp As Integer = 1 To plot.PlotData.NumGroups

							groupMax(grp) = -1.0E+308
							groupMin(grp) = 1.0E+308

							With curves.Runs(0).Entries(grp)

								.LineCount = 0
								' Buffers are sized to the full row count because any number of
								' rows could fall into one group. They are trimmed to LineCount
								' after the row scan.
								ReDim .LineStarts(plotIn.SPL.NumRows)
								ReDim .LineEnds(plotIn.SPL.NumRows)
								ReDim .LineBaselines(plotIn.SPL.NumRows)
								ReDim .GlyphAdvances(plotIn.SPL.NumRows)
								ReDim .SpanWidths(plotIn.SPL.NumRows)
								ReDim .LineTexts(plotIn.SPL.NumRows)
								ReDim .LineHeights(plotIn.SPL.NumRows)
								ReDim .LineWidths(plotIn.SPL.NumRows)

								.GlyphCount = 0
								.SpanCount = 0

							End With

						Next grp

					End If

				Next frame

				'--- Find the mins and maxs, excluding negative or zero frequencies

				Dim pointCount As Integer = 0
				' Frequency totals grow only for rows that pass the filter below.
				Dim totalFreq As Double = 0
				Dim totalWeighted As Double = 0

				' points is indexed by the running pointCount, from 1 upward, and is trimmed to
				' pointCount before the paint loop.
				Dim points(plotIn.SPL.NumRows) As LegendStructures.PlotArrayType

				' The X scale comes from the X1 axis and the Y scale from the Y1 axis; these
				' scales decide how TryReadValue reads raw values.
				Dim xScale As Integer = plot.Axis(2).Scale
				Dim yScale As Integer = plot.Axis(0).Scale
				Dim xMinPlot As Double = plot.Axis(3).Ref.MinPlot
				Dim yMinPlot As Double = plot.Axis(0).Ref.MinPlot
				Dim xMaxPlot As Double = plot.Axis(3).Ref.MaxPlot
				Dim yMaxPlot As Double = plot.Axis(0).Ref.MaxPlot

				' X and Y bounds start at the opposite extremes so the first accepted point sets
				' both ends.
				Dim xMin As Double = 1.0E+308
				Dim xMax As Double = -1.0E+308
				Dim yMin As Double = 1.0E+308
				Dim yMax As Double = -1.0E+308

				' The Z range starts at sentinels here; nothing in this routine narrows it.
				plot.PlotData.ZMin = 1.0E+308
				plot.PlotData.ZMax = -1.0E+308

				Dim usedCount As Integer = 0
				Dim rowIndex(plotIn.SPL.NumRows) As Integer
				Dim rowUsed(plotIn.SPL.NumRows) As Integer

				For row As Integer = 1 To plotIn.SPL.NumRows
					' Every rowUsed entry from 1 to NumRows starts at zero.
					rowUsed(row) = 0
				Next row

				Dim xValue As Double
				Dim yValue As Double
				Dim xValid As Boolean
				Dim yValid As Boolean

				For row As Integer = 1 To plotIn.SPL.NumRows

					Dim sngw As Double
					Dim sngf As Double
					Dim weightedFreq As Double
					Dim z As Double
					Dim [CChar] As String

					' Each call returns the parsed value and a validity flag. Both flags must be
					' true for the row to be kept.
					PlotRenderer3.TryReadValue(plotIn.XYData(row).X, xScale, xValue, xValid)
					PlotRenderer3.TryReadValue(plotIn.XYData(row).Y, yScale, yValue, yValid)

					sngw = plotIn.XYData(row).W


					'--- For now, give any negative weight a value of zero.

					If (sngw < 0) Then
						' A negative weight is treated as zero, which also drops the row, since
						' the weighted frequency is then zero.
						sngw = 0
					End If

					' Int rounds toward negative infinity, so 2.7 becomes 2 and -0.5 becomes -1.
					' The negative result is then clamped to 0 on the next lines.
					sngf = Int(plotIn.XYData(row).F)

					If (sngf < 0) Then
						sngf = 0
					End If

					' A row is kept only when this product is positive. For example, frequency 3
					' with weight 0.5 gives 1.5 and is kept, while weight 0 or frequency 0.9
					' (truncated to 0) gives 0 and is dropped.
					weightedFreq = sngf * sngw

					If (plotIn.SPL.RadiusVar > 0) Then
						' Z is read only when a radius variable is set; otherwise it holds
						' -1.7E+308, the same sentinel used for the scaled coordinates below.
						z = CDbl(plotIn.XYData(row).Z)
					Else
						z = -1.7E+308
					End If

					[CChar] = plotIn.XYData(row).Text


					' VB's And on Booleans evaluates every operand, so all three conditions are
					' computed for each row.
					If (yValid And xValid And weightedFreq > 0) Then
						' pointCount and both frequency totals count every kept row, including
						' rows whose scaled coordinates later fail the sentinel test.
						pointCount += 1
						totalFreq += sngf
						totalWeighted += sngf * sngw

						Dim sngxscaled As Double
						Dim sngyscaled As Double
						Dim groupId As Integer

						With points(pointCount)
							.X = xValue
							.Y = yValue
							.F = sngf
							.W = sngw
							.Z = z
							.Text = [CChar]
							' Scaled coordinates come from the same axis slots as the scales
							' above: X1 (slot 2) for X and Y1 (slot 0) for Y, each with its own
							' log base.
							.XScaled = PlotFormFactory.UnscaleValue(.X, plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
							.YScaled = PlotFormFactory.UnscaleValue(.Y, plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
							sngxscaled = .XScaled
							sngyscaled = .YScaled

							'--- Get the group id for this point and increment the total
							'    point number for this group.
							.Group = plotIn.XYData(row).Group
							groupId = .Group
						End With

						If (sortFlag) Then

							' The sort buffers store the scaled X and the group for each point,
							' keyed by pointCount. These are the two keys handed to the ranking
							' call later.
							sortX(pointCount) = sngxscaled
							sortRow(pointCount) = row
							sortFreq(pointCount) = sngf
							sortWeight(pointCount) = sngw
							sortGroup(pointCount) = groupId

						End If

						'-OK to plot if there are no NaNs
						If (Not (sngxscaled = -1.7E+308) And Not (sngyscaled = -1.7E+308)) Then

							' Only points that pass the sentinel test are appended to their
							' group's lists in frame 0.
							Dim pointGroup As Integer = points(pointCount).Group

							With curves.Runs(0).Entries(pointGroup)

								.LineCount += 1

								' Within each group the parallel lists line up by position: source
								' row, scaled X, scaled Y, frequency and weight. The frame-0 text
								' list holds the row text at the same position.
								.LineStarts(.LineCount) = row
								.LineBaselines(.LineCount) = sngxscaled
								.GlyphAdvances(.LineCount) = sngyscaled
								.LineWidths(.LineCount) = sngf
								.LineHeights(.LineCount) = sngw

								' The per-group bounds track scaled X only, not Y.
								If (.LineBaselines(.LineCount) > groupMax(pointGroup)) Then
									groupMax(pointGroup) = .LineBaselines(.LineCount)
								End If

								If (.LineBaselines(.LineCount) < groupMin(pointGroup)) Then
									groupMin(pointGroup) = .LineBaselines(.LineCount)
								End If

								.LineTexts(.LineCount) = [CChar]
							End With
						End If


						' The overall ranges use the raw, unscaled values and include points that
						' skipped the group lists.
						If (xValue > xMax) Then
							xMax = xValue
						End If

						If (xValue < xMin) Then
							xMin = xValue
						End If

						If (yValue > yMax) Then
							yMax = yValue
						End If

						If (yValue < yMin) Then
							yMin = yValue
						End If

						' Y is kept spanning zero. Values 2 and 5 give a Y range of 0 to 5, and -3
						' and -1 give -3 to 0.
						If (yMax < 0) Then
							yMax = 0
						End If
						If (yMin > 0) Then
							yMin = 0
						End If
					End If

				Next row

				' With no kept rows, X collapses to the last value read (0 when there are no rows
				' at all) and Y to zero, so the axis scaling below gets a single-point range.
				If (pointCount = 0) Then
					xMin = xValue
					xMax = xValue
					yMin = 0
					yMax = 0
				End If


				' Level was set to NumGroups in the frame loop, so every group's frame-0 lists are
				' trimmed to their LineCount. After this, each upper bound equals the number of
				' stored points.
				For grp As Integer = 1 To curves.Runs(0).Level
					With curves.Runs(0).Entries(grp)

						ReDim Preserve .LineStarts(.LineCount)
						ReDim Preserve .LineBaselines(.LineCount)
						ReDim Preserve .GlyphAdvances(.LineCount)
						ReDim Preserve .SpanWidths(.LineCount)
						ReDim Preserve .LineWidths(.LineCount)
						ReDim Preserve .LineHeights(.LineCount)
					End With
				Next grp

				Dim curveIndex As Integer

				' A positive ID means the series was given a frame above. curveIndex tells
				' CollectSeriesPoints which series (1 to 5) to gather into that frame, and the
				' current group and X/Y ranges are passed along with it.
				If (plot.LineZ.ID > 0) Then

					curveIndex = 1

					CollectSeriesPoints(curveIndex, plot.LineZ.ID, plotIn.SPL.NumRows, curves.Runs, plotIn.XYData, groupMin, groupMax, xMin, xMax, yMin, yMax, plot.Axis(2).Scale, plot.Axis(0).Scale, plot.Axis(2).LogBaseId, plot.Axis(0).LogBaseId)

					' Cancellation is checked after each series is collected, since the collection
					' can be the slow step.
					If (worker.CancellationPending) Then
						Exit Sub
					End If

				End If

				' Inside the parentheses the comparison gives a Boolean. True converts to -1 when
				' And-ed with the integer flag, so the whole test is true whenever ShowItem(2) is
				' nonzero and the ID is positive.
				If ((plot.LineEff1.ID > 0) And plot.GSParms.ShowItem(2)) Then

					curveIndex = 2

					CollectSeriesPoints(curveIndex, plot.LineEff1.ID, plotIn.SPL.NumRows, curves.Runs, plotIn.XYData, groupMin, groupMax, xMin, xMax, yMin, yMax, plot.Axis(2).Scale, plot.Axis(0).Scale, plot.Axis(2).LogBaseId, plot.Axis(0).LogBaseId)

					If (worker.CancellationPending) Then
						Exit Sub
					End If
				End If

				If ((plot.LineEff2.ID > 0) And plot.GSParms.ShowItem(3)) Then

					curveIndex = 3

					CollectSeriesPoints(curveIndex, plot.LineEff2.ID, plotIn.SPL.NumRows, curves.Runs, plotIn.XYData, groupMin, groupMax, xMin, xMax, yMin, yMax, plot.Axis(2).Scale, plot.Axis(0).Scale, plot.Axis(2).LogBaseId, plot.Axis(0).LogBaseId)

					If (worker.CancellationPending) Then
						Exit Sub
					End If

				End If

				' The Fut1 series is collected as curveIndex 4, with its frame ID and the ranges
				' as they stand after the earlier series.
				If ((plot.LineFut1.ID > 0) And plot.GSParms.ShowItem(4)) Then

					curveIndex = 4

					CollectSeriesPoints(curveIndex, plot.LineFut1.ID, plotIn.SPL.NumRows, curves.Runs, plotIn.XYData, groupMin, groupMax, xMin, xMax, yMin, yMax, plot.Axis(2).Scale, plot.Axis(0).Scale, plot.Axis(2).LogBaseId, plot.Axis(0).LogBaseId)

					If (worker.CancellationPending) Then
						Exit Sub
					End If

				End If

				' The Fut2 series is collected last, as curveIndex 5.
				If ((plot.LineFut2.ID > 0) And plot.GSParms.ShowItem(5)) Then

					curveIndex = 5

					CollectSeriesPoints(curveIndex, plot.LineFut2.ID, plotIn.SPL.NumRows, curves.Runs, plotIn.XYData, groupMin, groupMax, xMin, xMax, yMin, yMax, plot.Axis(2).Scale, plot.Axis(0).Scale, plot.Axis(2).LogBaseId, plot.Axis(0).LogBaseId)

					If (worker.CancellationPending) Then
						Exit Sub
					End If

				End If


				If (sortFlag) Then

					' Ranks are sized by pointCount and computed from the group and scaled-X
					' buffers filled in the row scan.
					Dim sortRanks(pointCount) As Integer

					' Sort the large arrays into small groups.

					ArraySorter.RankByTwoDoubleKeys(pointCount, sortGroup, sortX, sortRanks)

				End If

				' The stored point count is every row that passed the filter, even if its scaled
				' coordinates kept it out of the group lists.
				plot.PlotData.PointCount = pointCount


				plot.PlotData.LogScale(plot.PlotData.IndexX) = plot.Axis(2).Scale

				' Plot types 1 to 3 anchor the X range at zero whatever the data minimum was;
				' other types keep the data minimum.
				Select Case plot.GSParms.GSPlotType
					Case 1
						xMin = 0
					Case 2
						xMin = 0
					Case 3
						xMin = 0
				End Select

				' Both X axes get the same data range so the X1 and X2 scales agree.
				plot.Axis(2).Ref.DataMax = xMax

				plot.Axis(2).Ref.DataMin = xMin

				plot.Axis(3).Ref.DataMax = xMax

				plot.Axis(3).Ref.DataMin = xMin

				' The X axes are scaled and their range computed here, before the Y axes, so the X
				' Meta bounds below are read from finished values.
				PlotFormFactory.ApplyAxisScale(plot.Axis(2), plot.Axis(3), xMin, xMax, False)

				PlotRenderer3.ComputeAxisRange(plot.Axis(2))
				PlotRenderer3.ComputeAxisRange(plot.Axis(3))

				' The Meta X bounds come from X1 after its range is computed; the slope and
				' intercept step later reads them.
				plot.Meta.Max(plot.Meta.XAxisIndex) = plot.Axis(2).Ref.Maximum
				plot.Meta.Min(plot.Meta.XAxisIndex) = plot.Axis(2).Ref.Minimum

				' Both Y axes get the same data range, which already spans zero because of the
				' clamping in the row scan.
				plot.Axis(0).Ref.DataMax = yMax
				plot.Axis(0).Ref.DataMin = yMin
				plot.Axis(1).Ref.DataMax = yMax
				plot.Axis(1).Ref.DataMin = yMin

				' SetAxisLines runs after all four DataMin and DataMax values are set and before
				' the Y axes are scaled.
				AxisScaling.SetAxisLines(plot)

				plot.PlotData.LogScale(plot.PlotData.IndexY) = plot.Axis(0).Scale
				PlotFormFactory.ApplyAxisScale(plot.Axis(0), plot.Axis(1), yMin, yMax, False)

				If (worker.CancellationPending) Then
					Exit Sub
				End If

				' points is trimmed to the number of kept rows before the border plots, the only
				' reader below, use it.
				ReDim Preserve points(pointCount)

				' All axis labels, titles, comments and legend labels are filled from the SPL
				' templates here, before any of the measuring, legend and layout calls below use
				' them.
				PlotRenderer3.FillTemplateText(plot.Axis(2).Label, plotIn.SPL)

				PlotRenderer3.FillTemplateText(plot.Axis(3).Label, plotIn.SPL)

				PlotRenderer3.FillTemplateText(plot.Axis(0).Label, plotIn.SPL)

				PlotRenderer3.FillTemplateText(plot.Axis(1).Label, plotIn.SPL)
				PlotRenderer3.FillTemplateText(plot.Labs.Title1(2), plotIn.SPL)
				PlotRenderer3.FillTemplateText(plot.Labs.Title2(2), plotIn.SPL)

				PlotRenderer3.FillTemplateText(plot.Labs.Title1(3), plotIn.SPL)
				PlotRenderer3.FillTemplateText(plot.Labs.Title2(3), plotIn.SPL)

				PlotRenderer3.FillTemplateText(plot.Labs.Title1(0), plotIn.SPL)
				PlotRenderer3.FillTemplateText(plot.Labs.Title2(0), plotIn.SPL)

				PlotRenderer3.FillTemplateText(plot.Labs.Title1(1), plotIn.SPL)
				PlotRenderer3.FillTemplateText(plot.Labs.Title2(1), plotIn.SPL)

				' The comment list is 1-based up to NumComments, the same range the comment paint
				' case uses.
				For commentIndex As Integer = 1 To plot.Labs.NumComments
					PlotRenderer3.FillTemplateText(plot.Labs.Comments(commentIndex), plotIn.SPL)
				Next commentIndex

				PlotRenderer3.FillTemplateText(plot.Legend.Label, plotIn.SPL)
				PlotRenderer3.FillTemplateText(plot.Legend.Label2, plotIn.SPL)

				If (worker.CancellationPending) Then
					Exit Sub
				End If

				'Compute the numbers on the scales
				PlotRenderer3.ComputeAxisRange(plot.Axis(0))

				PlotRenderer3.ComputeAxisRange(plot.Axis(1))

				plot.Meta.Max(plot.Meta.YAxisIndex) = plot.Axis(0).Ref.Maximum
				plot.Meta.Min(plot.Meta.YAxisIndex) = plot.Axis(0).Ref.Minimum

				' Each axis is measured with the live Graphics, after its label text is filled and
				' its range computed.
				ForestPlotRenderer.MeasureAxisLabels(plot.Axis(0), gr, 0)
				ForestPlotRenderer.MeasureAxisLabels(plot.Axis(1), gr, 0)
				ForestPlotRenderer.MeasureAxisLabels(plot.Axis(3), gr, 0)
				ForestPlotRenderer.MeasureAxisLabels(plot.Axis(2), gr, 0)

				' Extra lines are built from the grid-line settings of slots 0 and 1 before the
				' legend step counts them.
				PlotFormFactory.BuildExtraLines(plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.GridLine1(0), plot.GridLine2(0), plot.GridLine1(1), plot.GridLine2(1))

				'--- Outline the Z to determine if an extra line is needed
				Dim PixelOn As Boolean = False

				' The flags are combined with bitwise Or and And, so the test is nonzero only when
				' an active line or vertical line has its legend label shown. PixelOn only moves
				' from False to True in these checks, so any one passing test is enough.
				If ((plot.LineZ.Active Or plot.VLineZ.Active) And plot.Legend.TextLabels(1).Show) <> 0 Then
					PixelOn = True
				End If

				' AndAlso skips the legend-label test entirely when the Eff1 series is hidden.
				If plot.GSParms.ShowItem(2) <> 0 AndAlso ((plot.LineEff1.Active Or plot.VLineEff1.Active) And plot.Legend.TextLabels(2).Show) <> 0 Then
					PixelOn = True
				End If

				If plot.GSParms.ShowItem(3) <> 0 AndAlso ((plot.LineEff2.Active Or plot.VLineEff2.Active) And plot.Legend.TextLabels(3).Show) <> 0 Then
					PixelOn = True
				End If

				If plot.GSParms.ShowItem(4) <> 0 AndAlso ((plot.LineFut1.Active Or plot.VLineFut1.Active) And plot.Legend.TextLabels(4).Show) <> 0 Then
					PixelOn = True
				End If

				If plot.GSParms.ShowItem(5) <> 0 AndAlso ((plot.LineFut2.Active Or plot.VLineFut2.Active) And plot.Legend.TextLabels(5).Show) <> 0 Then
					PixelOn = True
				End If

				' Slot 1 can also set PixelOn through ShowItem(1) alone with its label shown,
				' without the line checks.
				If plot.GSParms.ShowItem(1) <> 0 AndAlso plot.Legend.TextLabels(1).Show <> 0 Then
					PixelOn = True
				End If

				' Slots 6 and 7 are tested together, matching the crossed-symbol slots set
				' earlier.
				If (plot.GSParms.ShowItem(6) Or plot.GSParms.ShowItem(7)) <> 0 AndAlso (plot.Legend.TextLabels(6).Show Or plot.Legend.TextLabels(7).Show) <> 0 Then
					PixelOn = True
				End If

				' The Extra lines data has been computed, add those to the legend
				' This function returns the number of extra lines that were added
				' to the legend
				Dim extraLineCount As Integer = 0
				' extraLineCount starts at zero and is passed to both calls; a positive value left
				' in it afterwards also sets PixelOn.
				LegendLayout.CountVisibleLines(extraLineCount, plot.NumLines, plot.Legend, plot.ExtraLines, plot.Line)
				LegendLayout.ValidateSymbolRefs(extraLineCount, plot.Legend, plot.ExtraSymbols)

				If (extraLineCount > 0) Then
					PixelOn = True
				End If

				'for each group charac and type, define the legend properties
				If (plotIn.SPL.IndPlots = 0) Then

					' When IndPlots is 0, every one of the numSymbols group labels is shown and
					' the visibility pass gets numSymbols.
					For grp As Integer = 1 To numSymbols

						plot.Legend.GroupLabels(grp).ShowGroup = True
					Next grp

					LegendLayout.UpdateGroupLegendVisibility(numSymbols, PixelOn, plot.Legend)

				Else

					' Otherwise a group label is shown only when frame 0 holds at least one
					' plotted point for that group, and the visibility pass gets 1.
					For grp As Integer = 1 To numSymbols

						plot.Legend.GroupLabels(grp).ShowGroup = curves.Runs(0).Entries(grp).LineCount > 0
					Next grp

					LegendLayout.UpdateGroupLegendVisibility(1, PixelOn, plot.Legend)

				End If

				' Titles are laid out before the two legend passes, with the same Graphics used
				' for measuring.
				LegendLayout.LayoutLegendTitles(1, plot.Legend, gr)

				' Pass 1 runs before the Entry array is allocated; the next line sizes that array
				' from NumEntries as it stands after this pass, with 10 spare slots, and pass 2
				' then fills it.
				LegendLayout.DrawGSPlotLegend(1, plot, gr)

				'--- Allocate the legend entries
				ReDim plot.Legend.Entry(plot.Legend.NumEntries + 10)

				'--- Define the legend entries.
				LegendLayout.DrawGSPlotLegend(2, plot, gr)

				'--- Compute the size and location of the legend on the meta plot.
				LegendLayout.FitLegendLayout(plot.PlotData.DataWidth, plot.PlotData.DataHeight, plot.Legend)

				If (worker.CancellationPending) Then
					Exit Sub
				End If

				' Done with the legend

				LayoutPlotFrame(plot, gr)

				'----------- Draw background fill
				If (plot.PlotData.ShowBackgroundFill <> 0) Then
					' The background fill and frame cover the whole metafile, from 0 to RightEdge
					' and 0 to Bottom.
					AxisHelper.FillRectangle(plot.PlotData.BackgroundTransparency, plot.PlotData.BackgroundFill, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, gr)
				End If

				If (plot.PlotData.ShowBackgroundFrame <> 0) Then
					AxisHelper.DrawBoxOutline(plot.PlotData.BackgroundFrame, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, gr)
				End If

				' The interior corners are the axis locations pushed outward by the per-side
				' extensions, so the interior fill can reach past the axes.
				Dim IXBL As Integer = plot.Meta.AxisLoc(0) - plot.Meta.iExtend(0)

				Dim IYBL As Integer = plot.Meta.AxisLoc(1) + plot.Meta.iExtend(1)

				Dim IXTR As Integer = plot.Meta.AxisLoc(2) - plot.Meta.iExtend(3)

				Dim IYTR As Integer = plot.Meta.AxisLoc(3) + plot.Meta.iExtend(2)

				If (plot.PlotData.ShowInteriorFill <> 0) Then
					AxisHelper.FillRectangle(plot.PlotData.InteriorTransparency, plot.PlotData.InteriorFill, IXBL, IYBL, IXTR, IYTR, gr)
				End If

				'Compute the slopes and intercepts
				ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(plot.Meta.YAxisIndex), plot.Meta.Max(plot.Meta.YAxisIndex), plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))

				ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(plot.Meta.XAxisIndex), plot.Meta.Max(plot.Meta.XAxisIndex), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))

				' Both axes of a direction get the same mapping, so the paired X axes place values
				' identically, and likewise the paired Y axes.
				plot.Axis(3).Intercept = plot.Meta.Intercept(plot.Meta.XAxisIndex)
				plot.Axis(3).Slope = plot.Meta.Slope(plot.Meta.XAxisIndex)
				plot.Axis(2).Intercept = plot.Meta.Intercept(plot.Meta.XAxisIndex)
				plot.Axis(2).Slope = plot.Meta.Slope(plot.Meta.XAxisIndex)
				plot.Axis(0).Intercept = plot.Meta.Intercept(plot.Meta.YAxisIndex)
				plot.Axis(0).Slope = plot.Meta.Slope(plot.Meta.YAxisIndex)
				plot.Axis(1).Intercept = plot.Meta.Intercept(plot.Meta.YAxisIndex)
				plot.Axis(1).Slope = plot.Meta.Slope(plot.Meta.YAxisIndex)

				If (worker.CancellationPending) Then
					Exit Sub
				End If

				'----------- Draw Y1 axis line
				AxisHelper.DrawAxisElement(-1, plot.Axis(0), plot.Meta, gr)

				'----------- Draw Y2 axis line
				AxisHelper.DrawAxisElement(-1, plot.Axis(1), plot.Meta, gr)

				'----------- Draw X1 axis line
				AxisHelper.DrawAxisElement(-1, plot.Axis(2), plot.Meta, gr)

				'----------- Draw X2 axis line
				AxisHelper.DrawAxisElement(-1, plot.Axis(3), plot.Meta, gr)


				' paintOrder maps each item number to itself, so the item painted at each step is
				' the value in PaintListBoxOrder. Those values must fall within 0 to 35 to index
				' this array.
				Dim paintOrder(35) As Integer

				paintOrder(0) = 0
				paintOrder(1) = 1
				paintOrder(2) = 2
				paintOrder(3) = 3
				paintOrder(4) = 4
				paintOrder(5) = 5
				paintOrder(6) = 6
				paintOrder(7) = 7
				paintOrder(8) = 8
				paintOrder(9) = 9
				paintOrder(10) = 10
				paintOrder(11) = 11
				paintOrder(12) = 12
				paintOrder(13) = 13
				paintOrder(14) = 14
				paintOrder(15) = 15
				paintOrder(16) = 16
				paintOrder(17) = 17
				paintOrder(18) = 18
				paintOrder(19) = 19
				paintOrder(20) = 20
				paintOrder(21) = 21
				paintOrder(22) = 22
				paintOrder(23) = 23
				paintOrder(24) = 24
				paintOrder(25) = 25
				paintOrder(26) = 26
				paintOrder(27) = 27
				paintOrder(28) = 28
				paintOrder(29) = 29
				paintOrder(30) = 30
				paintOrder(31) = 31
				paintOrder(32) = 32
				paintOrder(33) = 33
				paintOrder(34) = 34
				paintOrder(35) = 35

				Dim lastPaintItem As Integer = paintOrder.Length - 1

				Dim paintItem As Integer

				' The loop runs to NumPaintListBoxOrder inclusive. Items drawn later paint over
				' earlier ones, so this order sets the layering. Numbers with no Case here (10, 29
				' and 35) draw nothing.
				For orderIndex As Integer = 0 To plot.NumPaintListBoxOrder

					If (worker.CancellationPending) Then
						Exit Sub
					End If

					paintItem = paintOrder(plot.PaintListBoxOrder(orderIndex))

					Select Case (paintItem)

						'----------- Draw the legend
						Case 34
							If (plot.Legend.ShowLegend <> 0) Then

								' This overload, without a pass number, draws the legend built in
								' the two passes above.
								LegendLayout.DrawGSPlotLegend(plot, gr)

							End If
						Case 33 '----------- Draw border above the axes.
							Dim showBorders As Boolean = False

							' The border flags are added together, so any nonzero Active value on
							' a vertical or horizontal border makes the sum nonzero.
							If ((plot.BorderDotVert.Active + plot.BorderBoxVert.Active + plot.BorderHistoVert.Active + plot.BorderDTraceVert.Active) <> 0) Then
								showBorders = True
							End If

							If ((plot.BorderDotHort.Active + plot.BorderBoxHort.Active + plot.BorderHistoHort.Active + plot.BorderDTraceHort.Active) <> 0) Then
								showBorders = True
							End If

							If (Not (showBorders)) Then
								' With no border active, the step ends here and the loop moves on
								' to the next item.
								Continue For
							End If

							BorderRenderer.DrawBorderPlots(plot, points, gr)


						Case 5

							' Item 5 draws the X1 and X2 reference labels; each axis is checked on
							' its own.
							If (plot.Axis(2).Ref.Active <> 0) Then
								ChartRenderer2.DrawAxisLabels(plot.Axis(2), gr, False)
							End If

							If (plot.Axis(3).Ref.Active <> 0) Then
								ChartRenderer2.DrawAxisLabels(plot.Axis(3), gr, False)
							End If

						Case 4
							' Only an exact Line.Active value of 1 draws the line, unlike the
							' nonzero tests used elsewhere.
							If (plot.Axis(2).Line.Active = 1) Then
								AxisHelper.DrawAxisElement(4, plot.Axis(2), plot.Meta, gr)
							End If

							If (plot.Axis(3).Line.Active = 1) Then
								AxisHelper.DrawAxisElement(4, plot.Axis(3), plot.Meta, gr)
							End If

						Case 6 ' draw x1 and x2 ticks
							Dim showTicks As Boolean = False

							' Major or minor ticks on an axis each enable its tick drawing; X1 and
							' X2 are decided separately.
							If (plot.Axis(2).TickMajor.Active <> 0) Then
								showTicks = True
							End If
							If (plot.Axis(2).TickMinor.Active <> 0) Then
								showTicks = True
							End If

							If showTicks Then
								AxisHelper.DrawAxisElement(6, plot.Axis(2), plot.Meta, gr)
							End If

							showTicks = False

							If (plot.Axis(3).TickMajor.Active <> 0) Then
								showTicks = True
							End If

							If (plot.Axis(3).TickMinor.Active <> 0) Then
								showTicks = True
							End If

							If showTicks Then
								AxisHelper.DrawAxisElement(6, plot.Axis(3), plot.Meta, gr)
							End If

						Case 2
							Dim showGrid As Boolean = False

							' The X2 grid is drawn only when X1 has no grid, so at most one X grid
							' is drawn per pass.
							If (plot.Axis(2).GridMajor.Active <> 0) Then
								showGrid = True
							End If

							If (plot.Axis(2).GridMinor.Active <> 0) Then
								showGrid = True
							End If

							If (showGrid) Then
								AxisHelper.DrawAxisElement(2, plot.Axis(2), plot.Meta, gr)
							End If

							If (Not (showGrid)) Then

								If (plot.Axis(3).GridMajor.Active <> 0) Then
									showGrid = True
								End If

								If (plot.Axis(3).GridMinor.Active <> 0) Then
									showGrid = True
								End If

								If (showGrid) Then
									AxisHelper.DrawAxisElement(2, plot.Axis(3), plot.Meta, gr)
								End If
							End If

							' Extra lines are drawn with mode 3 in every pass of this item,
							' whether or not a grid was drawn.
							AxisHelper.DrawExtraLines(3, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(0), plot.Axis(2), gr)

						Case 8 ' Draw the left and right y axis black reference line.
							' Item 8 draws the Y1 and Y2 reference labels when their reference is
							' active.
							If (plot.Axis(0).Ref.Active <> 0) Then
								ChartRenderer2.DrawAxisLabels(plot.Axis(0), gr, False)
							End If

							If (plot.Axis(1).Ref.Active <> 0) Then
								ChartRenderer2.DrawAxisLabels(plot.Axis(1), gr, False)
							End If

						Case 7 '----------- Draw y rotated axis line
							If (plot.Axis(0).Line.Active = 1) Then
								AxisHelper.DrawAxisElement(7, plot.Axis(0), plot.Meta, gr)
							End If

							If (plot.Axis(1).Line.Active = 1) Then
								AxisHelper.DrawAxisElement(7, plot.Axis(1), plot.Meta, gr)
							End If

						Case 9
							Dim showTicks As Boolean = False

							If (plot.Axis(0).TickMajor.Active <> 0) Then
								showTicks = True
							End If

							If (plot.Axis(0).TickMinor.Active <> 0) Then
								showTicks = True
							End If

							If (showTicks) Then
								AxisHelper.DrawAxisElement(9, plot.Axis(0), plot.Meta, gr)
							End If

							showTicks = False

							If (plot.Axis(1).TickMajor.Active <> 0) Then
								showTicks = True
							End If

							If (plot.Axis(1).TickMinor.Active <> 0) Then
								showTicks = True
							End If

							If (showTicks) Then
								AxisHelper.DrawAxisElement(9, plot.Axis(1), plot.Meta, gr)
							End If

						Case 3
							' The Y grid uses the same rule as the X grid: Y2 is drawn only when
							' Y1 has none. Extra lines then follow with mode 5.
							Dim showGrid As Boolean = False

							If (plot.Axis(0).GridMajor.Active <> 0) Then
								showGrid = True
							End If

							If (plot.Axis(0).GridMinor.Active <> 0) Then
								showGrid = True
							End If

							If (showGrid) Then
								AxisHelper.DrawAxisElement(3, plot.Axis(0), plot.Meta, gr)
							End If

							If (Not (showGrid)) Then

								If (plot.Axis(1).GridMajor.Active <> 0) Then
									showGrid = True
								End If

								If (plot.Axis(1).GridMinor.Active <> 0) Then
									showGrid = True
								End If

								If (showGrid) Then
									AxisHelper.DrawAxisElement(3, plot.Axis(1), plot.Meta, gr)
								End If
							End If

							AxisHelper.DrawExtraLines(5, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(0), plot.Axis(2), gr)

						Case 30 ' ActiveLines
							' User lines, from plot.Line, are drawn only when at least one exists.
							If (plot.NumLines > 0) Then
								AxisHelper.DrawActiveLines(False, plot.NumLines, plot.Line, plot.Meta, plot.Axis(0), plot.Axis(2), gr)
							End If
						Case 31 ' active symbols.  This is active symbols in the text files
							If (plot.ExtraSymbols.NumRefs > 0) Then
								PlotRenderer3.DrawExtraGsSymbols(plot, gr)
							End If

						Case 24
							' Z points are drawn when either its symbols or its text are on; the
							' other series need their symbol flag and their ShowItem flag.
							If (plot.ShowSym(1) = 1 Or plot.TextZ.Active = 1) Then
								DrawSeriesPoints(1, plot, curves, gr)
							End If

						Case 26
							If ((plot.ShowSym(2) = 1) And plot.GSParms.ShowItem(2)) Then DrawSeriesPoints(2, plot, curves, gr)

						Case 28
							If ((plot.ShowSym(3) = 1) And plot.GSParms.ShowItem(3)) Then DrawSeriesPoints(3, plot, curves, gr)

						Case 25
							If ((plot.ShowSym(4) = 1) And plot.GSParms.ShowItem(4)) Then DrawSeriesPoints(4, plot, curves, gr)

						Case 27
							If ((plot.ShowSym(5) = 1) And plot.GSParms.ShowItem(5)) Then DrawSeriesPoints(5, plot, curves, gr)

						Case 19
							If (plot.LineZ.Active <> 0) Then

								' Each series frame keeps its points in entry 1, the first group
								' slot, and the spline is drawn from its scaled X and Y lists.
								With curves.Runs(plot.LineZ.ID).Entries(1)
									AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, plot.LineZ.Line.Group(0), plot.Meta, gr)
								End With

								If (worker.CancellationPending) Then
									Exit Sub
								End If
							End If
							If (plot.VLineZ.Active <> 0) Then
								With curves.Runs(plot.LineZ.ID).Entries(1)
									' VLineExtent chooses the markers: 0 follows the series'
									' LineUpDown (1 gives lower, anything else upper), 1 gives
									' lower, 2 upper and 3 both. Any other value draws nothing.
									' The vertical line reads the frame of LineZ.ID, which it
									' shares.
									Select Case plot.VLineExtent(1)
										Case 0
											If (plot.GSParms.LineUpDown(1) = 1) Then
												PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineZ.Line.Group(0), plot, gr)
											Else
												PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineZ.Line.Group(0), plot, gr)
											End If
										Case 1
											PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineZ.Line.Group(0), plot, gr)
										Case 2
											PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineZ.Line.Group(0), plot, gr)
										Case 3
											PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineZ.Line.Group(0), plot, gr)
											PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineZ.Line.Group(0), plot, gr)
									End Select
								End With

								If (worker.CancellationPending) Then
									Exit Sub
								End If
							End If

						Case 20
							' Eff1's line and vertical markers are drawn only when its ShowItem
							' flag is set, even if they are active.
							If (plot.GSParms.ShowItem(2) <> 0) Then
								If (plot.LineEff1.Active <> 0) Then
									With curves.Runs(plot.LineEff1.ID).Entries(1)
										AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, plot.LineEff1.Line.Group(0), plot.Meta, gr)
									End With

									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If

								If (plot.VLineEff1.Active <> 0) Then
									With curves.Runs(plot.LineEff1.ID).Entries(1)
										' The same extent rules as the Z series apply, using slot
										' 2 of VLineExtent and LineUpDown.
										Select Case plot.VLineExtent(2)
											Case 0
												If (plot.GSParms.LineUpDown(2) = 1) Then
													PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff1.Line.Group(0), plot, gr)
												Else
													PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff1.Line.Group(0), plot, gr)
												End If
											Case 1
												PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff1.Line.Group(0), plot, gr)
											Case 2
												PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff1.Line.Group(0), plot, gr)
											Case 3
												PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff1.Line.Group(0), plot, gr)
												PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff1.Line.Group(0), plot, gr)
										End Select
									End With

									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
							End If

						Case 22
							' Eff2 uses slot 3 of the extent and direction settings and draws from
							' the LineEff2 frame.
							If (plot.GSParms.ShowItem(3) <> 0) Then
								If (plot.LineEff2.Active <> 0) Then
									With curves.Runs(plot.LineEff2.ID).Entries(1)
										AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, plot.LineEff2.Line.Group(0), plot.Meta, gr)
									End With
									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
								If (plot.VLineEff2.Active <> 0) Then
									With curves.Runs(plot.LineEff2.ID).Entries(1)
										Select Case plot.VLineExtent(3)
											Case 0
												If (plot.GSParms.LineUpDown(3) = 1) Then
													PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff2.Line.Group(0), plot, gr)

												Else
													PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff2.Line.Group(0), plot, gr)
												End If
											Case 1
												PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff2.Line.Group(0), plot, gr)
											Case 2
												PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff2.Line.Group(0), plot, gr)
											Case 3
												PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff2.Line.Group(0), plot, gr)
												PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineEff2.Line.Group(0), plot, gr)
										End Select
									End With

									If (worker.CancellationPending) Then
										Exit Sub
									End If

								End If

							End If

						Case 21
							' Fut1 uses slot 4 and draws from the LineFut1 frame.
							If (plot.GSParms.ShowItem(4) <> 0) Then
								If (plot.LineFut1.Active <> 0) Then
									With curves.Runs(plot.LineFut1.ID).Entries(1)
										AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, plot.LineFut1.Line.Group(0), plot.Meta, gr)
									End With
									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
								If (plot.VLineFut1.Active <> 0) Then
									With curves.Runs(plot.LineFut1.ID).Entries(1)
										Select Case plot.VLineExtent(4)
											Case 0
												If (plot.GSParms.LineUpDown(4) = 1) Then
													PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut1.Line.Group(0), plot, gr)
												Else
													PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut1.Line.Group(0), plot, gr)
												End If
											Case 1
												PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut1.Line.Group(0), plot, gr)
											Case 2
												PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut1.Line.Group(0), plot, gr)
											Case 3
												PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut1.Line.Group(0), plot, gr)
												PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut1.Line.Group(0), plot, gr)
										End Select
									End With
									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
							End If

						Case 23
							' Fut2 uses slot 5 and draws from the LineFut2 frame.
							If (plot.GSParms.ShowItem(5) <> 0) Then
								If (plot.LineFut2.Active <> 0) Then
									With curves.Runs(plot.LineFut2.ID).Entries(1)
										AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, plot.LineFut2.Line.Group(0), plot.Meta, gr)
									End With

									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If

								If (plot.VLineFut2.Active <> 0) Then
									With curves.Runs(plot.LineFut2.ID).Entries(1)
										Select Case plot.VLineExtent(5)
											Case 0
												If (plot.GSParms.LineUpDown(5) = 1) Then
													PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut2.Line.Group(0), plot, gr)
												Else
													PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut2.Line.Group(0), plot, gr)
												End If
											Case 1
												PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut2.Line.Group(0), plot, gr)
											Case 2
												PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut2.Line.Group(0), plot, gr)
											Case 3
												PlotRenderer3.DrawLowerBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut2.Line.Group(0), plot, gr)
												PlotRenderer3.DrawUpperBoundMarkers(.LineCount, .LineBaselines, .GlyphAdvances, plot.VLineFut2.Line.Group(0), plot, gr)
										End Select
									End With

									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If

							End If

						Case 11

							If (plot.GSParms.ShowItem(2) <> 0) Then
								If (plot.FillShow(2) <> 0) Then
									' The fill to the axis uses the series' own frame. Its side
									' comes from SelectTestCode, given the fill direction and the
									' series' LineUpDown value.
									Dim lineId As Integer = plot.LineEff1.ID
									Dim fillFormat As LegendStructures.FillFormatStructure = CreateFillFormat(plot.FillFmt(2), plot.FillTrans(2))
									Dim fillSide As Integer = SelectTestCode(plot.FillDirection(2), plot.GSParms.LineUpDown(2))
									With curves.Runs(lineId).Entries(1)
										AxisHelper.FillToAxis(fillSide, .LineCount, .LineBaselines, .GlyphAdvances, fillFormat, plot.Meta, gr)
									End With

									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
							End If

						Case 14

							If (plot.GSParms.ShowItem(3) <> 0) Then
								If (plot.FillShow(3) <> 0) Then
									' Fill 3 works the same way for Eff2, with its format,
									' transparency and direction from slot 3.
									Dim lineId As Integer = plot.LineEff2.ID
									Dim fillFormat As LegendStructures.FillFormatStructure = CreateFillFormat(plot.FillFmt(3), plot.FillTrans(3))
									Dim fillSide As Integer = SelectTestCode(plot.FillDirection(3), plot.GSParms.LineUpDown(3))
									With curves.Runs(lineId).Entries(1)
										AxisHelper.FillToAxis(fillSide, .LineCount, .LineBaselines, .GlyphAdvances, fillFormat, plot.Meta, gr)
									End With

									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
							End If

						Case 12

							If (plot.GSParms.ShowItem(4) <> 0) Then
								If (plot.FillShow(4) <> 0) Then
									' Fill 4 works the same way for Fut1.
									Dim lineId As Integer = plot.LineFut1.ID
									Dim fillFormat As LegendStructures.FillFormatStructure = CreateFillFormat(plot.FillFmt(4), plot.FillTrans(4))
									Dim fillSide As Integer = SelectTestCode(plot.FillDirection(4), plot.GSParms.LineUpDown(4))
									With curves.Runs(lineId).Entries(1)
										AxisHelper.FillToAxis(fillSide, .LineCount, .LineBaselines, .GlyphAdvances, fillFormat, plot.Meta, gr)
									End With

									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
							End If

						Case 15

							If (plot.GSParms.ShowItem(5) <> 0) Then
								If (plot.FillShow(5) <> 0) Then
									' Fill 5 works the same way for Fut2.
									Dim lineId As Integer = plot.LineFut2.ID
									Dim fillFormat As LegendStructures.FillFormatStructure = CreateFillFormat(plot.FillFmt(5), plot.FillTrans(5))
									Dim fillSide As Integer = SelectTestCode(plot.FillDirection(5), plot.GSParms.LineUpDown(5))
									With curves.Runs(lineId).Entries(1)
										AxisHelper.FillToAxis(fillSide, .LineCount, .LineBaselines, .GlyphAdvances, fillFormat, plot.Meta, gr)
									End With

									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
							End If

						Case 13
							' The two flags are combined with bitwise And, so with 0/1 flags the
							' fill between Eff1 and Fut1 runs only when both series are shown. The
							' frames it reads exist because FillShow(6) was part of both series'
							' frame checks.
							If ((plot.GSParms.ShowItem(2) And _
								plot.GSParms.ShowItem(4)) <> 0) Then
								If (plot.FillShow(6) <> 0) Then
									Dim fillFormat As LegendStructures.FillFormatStructure = CreateFillFormat(plot.FillFmt(6), plot.FillTrans(6))
									' Each curve passes its own point count, so the two boundaries
									' do not need the same number of points.
									AxisHelper.FillBetweenCurves(curves.Runs(plot.LineEff1.ID).Entries(1).LineCount, curves.Runs(plot.LineFut1.ID).Entries(1).LineCount, curves.Runs(plot.LineEff1.ID).Entries(1).LineBaselines, curves.Runs(plot.LineEff1.ID).Entries(1).GlyphAdvances, curves.Runs(plot.LineFut1.ID).Entries(1).LineBaselines, curves.Runs(plot.LineFut1.ID).Entries(1).GlyphAdvances, fillFormat, plot.Meta, gr)
									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
							End If

						Case 16
							' Fill 7 spans the Eff2 and Fut2 curves; both frames were allocated
							' when FillShow(7) was set.
							If ((plot.GSParms.ShowItem(3) And _
								plot.GSParms.ShowItem(5)) <> 0) Then
								If (plot.FillShow(7) <> 0) Then

									Dim fillFormat As LegendStructures.FillFormatStructure = CreateFillFormat(plot.FillFmt(7), plot.FillTrans(7))
									AxisHelper.FillBetweenCurves(curves.Runs(plot.LineEff2.ID).Entries(1).LineCount, curves.Runs(plot.LineFut2.ID).Entries(1).LineCount, curves.Runs(plot.LineEff2.ID).Entries(1).LineBaselines, curves.Runs(plot.LineEff2.ID).Entries(1).GlyphAdvances, curves.Runs(plot.LineFut2.ID).Entries(1).LineBaselines, curves.Runs(plot.LineFut2.ID).Entries(1).GlyphAdvances, fillFormat, plot.Meta, gr)
									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
							End If

						Case 17
							' Fill 8 spans the two Eff curves, Eff1 and Eff2.
							If ((plot.GSParms.ShowItem(2) And _
								plot.GSParms.ShowItem(3)) <> 0) Then
								If (plot.FillShow(8) <> 0) Then
									Dim fillFormat As LegendStructures.FillFormatStructure = CreateFillFormat(plot.FillFmt(8), plot.FillTrans(8))
									AxisHelper.FillBetweenCurves(curves.Runs(plot.LineEff1.ID).Entries(1).LineCount, curves.Runs(plot.LineEff2.ID).Entries(1).LineCount, curves.Runs(plot.LineEff1.ID).Entries(1).LineBaselines, curves.Runs(plot.LineEff1.ID).Entries(1).GlyphAdvances, curves.Runs(plot.LineEff2.ID).Entries(1).LineBaselines, curves.Runs(plot.LineEff2.ID).Entries(1).GlyphAdvances, fillFormat, plot.Meta, gr)

									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
							End If

						Case 18
							' Fill 9 spans the two Fut curves, Fut1 and Fut2.
							If ((plot.GSParms.ShowItem(4) And _
								plot.GSParms.ShowItem(5)) <> 0) Then
								If (plot.FillShow(9) <> 0) Then
									Dim fillFormat As LegendStructures.FillFormatStructure = CreateFillFormat(plot.FillFmt(9), plot.FillTrans(9))
									AxisHelper.FillBetweenCurves(curves.Runs(plot.LineFut1.ID).Entries(1).LineCount, curves.Runs(plot.LineFut2.ID).Entries(1).LineCount, curves.Runs(plot.LineFut1.ID).Entries(1).LineBaselines, curves.Runs(plot.LineFut1.ID).Entries(1).GlyphAdvances, curves.Runs(plot.LineFut2.ID).Entries(1).LineBaselines, curves.Runs(plot.LineFut2.ID).Entries(1).GlyphAdvances, fillFormat, plot.Meta, gr)
									If (worker.CancellationPending) Then
										Exit Sub
									End If
								End If
							End If

						Case 0
							' X titles are placed with the offset variant relative to the X axis
							' locations and plot extents, in slots 2 and 3. Y titles use the plain
							' variant relative to the Y axis locations, in slots 0 and 1.
							PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title1(2), 2, plot.Labs.Title1(2), gr)

							PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title2(2), 2, plot.Labs.Title2(2), gr)

							PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title1(3), 3, plot.Labs.Title1(3), gr)

							PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title2(3), 3, plot.Labs.Title2(3), gr)

							PlotRenderer3.DrawTextLine(plot.Meta.Title1(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Labs.Title1(0), gr)
							PlotRenderer3.DrawTextLine(plot.Meta.Title2(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Labs.Title2(0), gr)

							PlotRenderer3.DrawTextLine(plot.Meta.Title1(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Labs.Title1(1), gr)
							PlotRenderer3.DrawTextLine(plot.Meta.Title2(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Labs.Title2(1), gr)

						Case 1

							'--- X1 and X2 Axis Label
							PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLabelLoc(2), 2, plot.Axis(2).Label, gr)

							PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLabelLoc(3), 3, plot.Axis(3).Label, gr)

							PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Axis(0).Label, gr)

							PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Axis(1).Label, gr)

						Case 32
							' Each comment is drawn against the Y1 and X2 axes with tangaxis set
							' to False.
							For icomment As Integer = 1 To plot.Labs.NumComments
								Dim tangaxis As Boolean = False
								AxisHelper.DrawComment(tangaxis, plot.Labs.Comments(icomment), plot.Axis(0), plot.Axis(3), plot.Meta, gr)
							Next icomment
					End Select
				Next orderIndex
			End Using
		End Using
	End Sub


End Module
End Namespace
