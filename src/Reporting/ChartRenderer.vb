' Renders a Pareto-style bar chart into a metafile. RenderChart turns the rows of a box-plot input
' into ranked groups, can fold small values into one Other bar, builds running totals, scales the
' four axes and then draws each chart part in the order given by the chart's Order and LineNum
' tables. Bar fills, borders, symbols, data and percent labels, the between-means connector and
' the cumulative line come from DrawParetoBars. It reads BarS.Y after PrepareBarValues has sorted
' it, and BoxData.Sum after RenderChart has cumulated it. Legends go through DrawLegendEntries in
' three passes: steps 1 and 2 during layout, and step 3 from DrawLegend when the legend part is
' drawn. Template text in axis labels, titles, comments and legend labels is filled before layout
' and put back at RestoreLabels, also when a BackgroundWorker cancellation cuts drawing short.
Imports ZENDEZO

Namespace Reporting
	Module ChartRenderer

		''' <summary>
		''' Builds the whole chart for one input. Data flows from VBoxPlotIn into pBarChart.BoxData,
		''' GPlotArray and the axis ranges, and from there into the drawing loop. Orientation 0 puts
		''' groups on axes 2 and 3 and values on axes 0 and 1; orientation 1 swaps those roles and
		''' reverses the Axis array. The metafile and Graphics live only inside the Using blocks,
		''' and every exit taken after FillTemplateText has run passes through RestoreLabels.
		''' </summary>
		Public Sub RenderChart(ByRef pBoxPlotIn As LegendDrawing.BoxPlotInStructure, ByVal pBarChart As BarChartRenderer.BarChartStructure, ByRef pBackgroundWorker As System.ComponentModel.BackgroundWorker)

			' Everything below works on the result of Clone rather than on pBoxPlotIn itself;
			' Other collapsing and re-ranking rewrite its XYData rows, counts and Grp1Name labels.
			Dim VBoxPlotIn As LegendDrawing.BoxPlotInStructure = pBoxPlotIn.Clone()
			Dim iLoVertical, iHiVertical, iLoHorizontal, iHiHorizontal As Integer
			Dim iX, iY As Integer
			Dim I As Integer
			Dim IRow, iRowI As Integer
			Dim ISum1, ISum2 As Integer
			Dim ICom As Integer
			Dim iOrder, JX, iAxis As Integer
			Dim NumGroup, NumGrpAssigned, NumIndex As Integer
			Dim iPlot, iFirst, IBar2 As Integer
			Dim XScale, YScale As Integer
			Dim XLast, XFirstInBar, YLastInBar, XFirst2 As Integer
			Dim MidGap, Cum1, OtherNum As Double
			Dim TransX1, TransY1 As Double
			Dim IsXLog, IsYLogScale, IsYLog As Boolean
			Dim YMinPlotActual, YMaxPlotActual, XMin, XMax As Double
			Dim sYMin, sYMax, YMin, YTotal, YMax As Double
			Dim TempLab As String
			Dim TempLabels() As String
			Dim GPlotArray() As LegendStructures.PlotArrayType
			Dim GroupValue() As Double
			Dim GroupRow(), RowGrp1(), RowGrp2(), GroupGrp1() As Integer
			Dim NewGrp(), iGrp() As Integer
			Dim LineNum() As Integer
			Dim Test, FirstBarRef, Found As Boolean

			' A metafile name that IsEmptyName flags with a non-zero result is replaced by the
			' default before it is copied to MFName and used to create the file.
			If PathHelper.IsEmptyName(VBoxPlotIn.SPL.MetaFileName) <> 0 Then
				PathHelper.SetDefaultName(VBoxPlotIn.SPL.MetaFileName)
			End If

			pBarChart.MFName = VBoxPlotIn.SPL.MetaFileName
			' Set variables according to orientation 
			pBarChart.Meta.InitializeAxes(pBarChart.PlotData.Orientation)
			' Initialize data values to zero 
			pBarChart.PlotData.AllocateArrays()
			' Set array for labels 
			AxisHelper.ApplyAxisLabels(pBarChart.Axis, VBoxPlotIn.SPL.Labels)

			' These four slot numbers are the same in both orientations: 0 and 1 address vertical
			' titles and axis locations, 2 and 3 horizontal ones. The Meta group and number
			' indices set below change with orientation.
			iLoHorizontal = 2
			iHiHorizontal = 3
			iLoVertical = 0
			iHiVertical = 1
			' Orientation 0 keeps group axes 2 and 3 horizontal and value axes 0 and 1 vertical.
			' Orientation 1 moves groups to 1 and 0 and values to 3 and 2, so the Hort and Vert
			' roles swap and Rotated is set.
			Select Case pBarChart.PlotData.Orientation
				Case 0
					pBarChart.Meta.HighGroup = 2
					pBarChart.Meta.LowGroup = 3
					pBarChart.Meta.LoNum = 0
					pBarChart.Meta.HiNum = 1
					pBarChart.Meta.HiHort = pBarChart.Meta.HighGroup
					pBarChart.Meta.LoHort = pBarChart.Meta.LowGroup
					pBarChart.Meta.HiVert = pBarChart.Meta.HiNum
					pBarChart.Meta.LoVert = pBarChart.Meta.LoNum
					pBarChart.Meta.HortDirection = 3
					pBarChart.Meta.VertDirection = 5
					pBarChart.Meta.Rotated = False
				Case 1
					pBarChart.Meta.HighGroup = 1
					pBarChart.Meta.LowGroup = 0
					pBarChart.Meta.LoNum = 3
					pBarChart.Meta.HiNum = 2
					pBarChart.Meta.HiHort = pBarChart.Meta.HiNum
					pBarChart.Meta.LoHort = pBarChart.Meta.LoNum
					pBarChart.Meta.HiVert = pBarChart.Meta.HighGroup
					pBarChart.Meta.LoVert = pBarChart.Meta.LowGroup
					pBarChart.Meta.HortDirection = 5
					pBarChart.Meta.VertDirection = 3
					pBarChart.Meta.Rotated = True

					' Interchange axes 
					Dim cAxis(3) As LegendStructures.AxisParmsType
					' All four axes are snapshotted first, because swapping in place would
					' overwrite a slot before it is read; the result maps 0 to 3 and 1 to 2 both
					' ways.
					For I0 As Integer = 0 To 3
						cAxis(I0) = pBarChart.Axis(I0).Clone
					Next
					pBarChart.Axis(0) = cAxis(3).Clone
					pBarChart.Axis(1) = cAxis(2).Clone
					pBarChart.Axis(2) = cAxis(1).Clone
					pBarChart.Axis(3) = cAxis(0).Clone
			End Select
			' iX and iY are read after the orientation switch. They index Meta.Min, Max, Slope and
			' Intercept and PlotData.LogScale for the group and value directions.
			iX = pBarChart.Meta.XAxisIndex
			iY = pBarChart.Meta.YAxisIndex
			Using VMetaFile As System.Drawing.Imaging.Metafile = PlotFormFactory.CreateMetafile(pBarChart.MFName)
				' When no metafile can be created, nothing is drawn. No template text has been
				' filled yet, so leaving here needs no restore.
				If IsNothing(VMetaFile) Then Exit Sub

				Using M As Graphics = Graphics.FromImage(VMetaFile)
					M.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
					M.TextRenderingHint = GlobalSettings.ResultPrecision

					' Data labels and percent labels both start from the Y variable's number, data
					' type, value labels and format; only their decimals differ later.
					pBarChart.DataLabelFormat.VarNo = VBoxPlotIn.SPL.Labels.YVarNo
					pBarChart.DataLabelFormat.VarDataType = VBoxPlotIn.SPL.Labels.YVarDataType
					pBarChart.DataLabelFormat.VarValueLabel = VBoxPlotIn.SPL.Labels.YVarValueLabel
					pBarChart.DataLabelFormat.VarFormat = VBoxPlotIn.SPL.Labels.YVarFormat

					pBarChart.DataLabelFormatPct.VarNo = VBoxPlotIn.SPL.Labels.YVarNo
					pBarChart.DataLabelFormatPct.VarDataType = VBoxPlotIn.SPL.Labels.YVarDataType
					pBarChart.DataLabelFormatPct.VarValueLabel = VBoxPlotIn.SPL.Labels.YVarValueLabel
					pBarChart.DataLabelFormatPct.VarFormat = VBoxPlotIn.SPL.Labels.YVarFormat

					' switch grouping and number axis 
					PlotFormFactory.SyncOppositeAxes(pBarChart.Axis(pBarChart.Meta.HighGroup), pBarChart.Axis(pBarChart.Meta.LoNum))
					' Each group axis is paired with the value axis on the opposite side:
					' HighGroup with LoNum and LowGroup with HiNum.
					PlotFormFactory.SyncOppositeAxes(pBarChart.Axis(pBarChart.Meta.LowGroup), pBarChart.Axis(pBarChart.Meta.HiNum))
					' Initialize axis structures 
					AxisScaling.LoadAxisParams(pBarChart.Meta.HighGroup, pBarChart.Axis(pBarChart.Meta.HighGroup))
					AxisScaling.LoadAxisParams(pBarChart.Meta.LowGroup, pBarChart.Axis(pBarChart.Meta.LowGroup))
					AxisScaling.LoadAxisParams(pBarChart.Meta.LoNum, pBarChart.Axis(pBarChart.Meta.LoNum))
					AxisScaling.LoadAxisParams(pBarChart.Meta.HiNum, pBarChart.Axis(pBarChart.Meta.HiNum))

					' A MinPlot of -1.7E+308 marks an unset lower limit on the value axis; both
					' value axes then start at zero.
					If pBarChart.Axis(pBarChart.Meta.LoNum).Ref.MinPlot = -1.7E+308 Then
						pBarChart.Axis(pBarChart.Meta.LoNum).Ref.MinPlot = 0
						pBarChart.Axis(pBarChart.Meta.HiNum).Ref.MinPlot = 0
					End If
					' Name arrays are sized from SpecialFunctions.Add of each input count and 1
					' and are filled from index 1. NumGrp2s is fixed at 1, so every bar has a
					' single subgroup.
					pBarChart.BoxData.NumGroups = SpecialFunctions.Add(VBoxPlotIn.SPL.NumGroups, 1)
					pBarChart.BoxData.NumGrp1s = SpecialFunctions.Add(VBoxPlotIn.SPL.NumGrp1s, 1)
					pBarChart.BoxData.NumGrp2s = 1
					ReDim pBarChart.BoxData.GroupName(pBarChart.BoxData.NumGroups)
					ReDim pBarChart.BoxData.Grp1Name(pBarChart.BoxData.NumGrp1s)
					ReDim pBarChart.BoxData.Grp2Name(pBarChart.BoxData.NumGrp2s)

					' The copy reads SPL.GroupName and SPL.Grp1Name up to the new counts, so the
					' input arrays must reach those indices.
					For I = 1 To pBarChart.BoxData.NumGroups
						pBarChart.BoxData.GroupName(I) = VBoxPlotIn.SPL.GroupName(I)
					Next

					For I = 1 To pBarChart.BoxData.NumGrp1s
						pBarChart.BoxData.Grp1Name(I) = VBoxPlotIn.SPL.Grp1Name(I)
					Next
					pBarChart.PlotData.NumGroups = VBoxPlotIn.SPL.NumGroups

					' Legend groups 1 through NumGrpAssigned are switched on later. The count is
					' capped by both GlobalSettings.DefaultStartIndex and the input group count.
					NumGrpAssigned = SpecialFunctions.MinOf(GlobalSettings.DefaultStartIndex, pBarChart.PlotData.NumGroups)

					' Initialize other variables 
					ReDim GPlotArray(VBoxPlotIn.SPL.NumRows)
					' XScale, YScale and these four limits feed ValidateBoundedValue in both
					' passes: group positions are checked against the LowGroup plot limits and
					' values against the LoNum limits.
					XScale = pBarChart.Axis(pBarChart.Meta.HighGroup).Scale
					YScale = pBarChart.Axis(pBarChart.Meta.LoNum).Scale
					YMinPlotActual = pBarChart.Axis(pBarChart.Meta.LowGroup).Ref.MinPlot
					YMaxPlotActual = pBarChart.Axis(pBarChart.Meta.LowGroup).Ref.MaxPlot
					XMin = pBarChart.Axis(pBarChart.Meta.LoNum).Ref.MinPlot
					XMax = pBarChart.Axis(pBarChart.Meta.LoNum).Ref.MaxPlot
					' Seeded at the extremes so the first accepted group position replaces both.
					' They end as the data range of the group axes.
					sYMin = 1.0E+308
					sYMax = -1.0E+308
					YMin = 0
					YTotal = 0
					IsYLog = False
					NumGroup = 0
					' Per-group work arrays are sized by row count, since each row makes at most
					' one group; groups are numbered from 1.
					ReDim GroupValue(VBoxPlotIn.SPL.NumRows)
					ReDim GroupRow(VBoxPlotIn.SPL.NumRows)
					ReDim RowGrp1(VBoxPlotIn.SPL.NumRows)
					ReDim RowGrp2(VBoxPlotIn.SPL.NumRows)
					ReDim GroupGrp1(VBoxPlotIn.SPL.NumRows)
					MidGap = 0
					' OtherNum is the Other threshold read from OtherValue through NumberParser.
					' Cum1 totals the values folded into the Other bar, iPlot is that bar's group
					' number and iFirst its first row; both stay 0 while no Other bar exists.
					NumberParser.ParseNumberOrZero(pBarChart.OtherValue, OtherNum)
					Cum1 = 0
					IBar2 = 0
					iPlot = 0
					iFirst = 0

					' IsYLog only decides whether AxisWindowAutoscaleMinMax runs once totals are
					' known. It is set when GraphicsInitType is not 2 and the axis limits are not
					' custom.
					If VBoxPlotIn.SPL.GraphicsInitType <> 2 Then
						If pBarChart.AxisLimits.Custom = 0 Then
							IsYLog = True
						End If
					End If

					' First pass: each row becomes a group unless its transformed value is
					' negative, in which case it is skipped here and absent from the second pass.
					' With OtherActive set, rows at or below OtherNum merge into one Other group.
					' Example with OtherNum 5 and values 3, 10, 2: row 1 opens Other as group 1
					' (Cum1 3), row 2 becomes group 2 (10), and row 3 raises Cum1 to 5. GroupValue
					' ends as -5 and 10, and MidGap ends as 10.
					For IRow = 1 To VBoxPlotIn.SPL.NumRows
						PlotRenderer3.ValidateBoundedValue(VBoxPlotIn.XYData(IRow).Grp1, XScale, YMinPlotActual, YMaxPlotActual, TransX1, IsXLog)
						PlotRenderer3.ValidateBoundedValue(VBoxPlotIn.XYData(IRow).Y, YScale, XMin, XMax, TransY1, IsYLogScale)

						If TransY1 >= 0 Then
							If pBarChart.OtherActive = 0 Then
								NumGroup += 1
								GroupRow(NumGroup) = IRow
								GroupValue(NumGroup) = TransY1
								GroupGrp1(NumGroup) = VBoxPlotIn.XYData(IRow).Grp1
							Else
								' Collect Other points 
								If TransY1 <= OtherNum Then
									' Only the first qualifying row creates the Other group and
									' relabels its Grp1 with OtherLabel; later qualifying rows
									' only add to it.
									If iPlot = 0 Then
										NumGroup += 1
										GroupRow(NumGroup) = IRow
										iPlot = NumGroup
										iFirst = IRow
										VBoxPlotIn.SPL.Grp1Name(VBoxPlotIn.XYData(IRow).Grp1) = pBarChart.OtherLabel
										GroupValue(iPlot) = 0
										GroupGrp1(NumGroup) = VBoxPlotIn.XYData(IRow).Grp1
									End If
									' Rows whose index lies within the Grp1 name range get
									' OtherLabel appended between two string-table pieces.
									If IRow <= pBarChart.BoxData.NumGrp1s Then
										pBarChart.BoxData.Grp1Name(IRow) &= StringTable.ReadString(49839) & pBarChart.OtherLabel & StringTable.ReadString(37224)
									End If
									IBar2 += 1
									Cum1 += TransY1
									If Cum1 > MidGap Then MidGap = Cum1
									' The Other total is stored negated until RankDoubles has
									' ranked the groups, and it is made positive again right after
									' that. The first Other row's Y is overwritten with the
									' running total, so the second pass reads the merged value
									' from that row.
									GroupValue(iPlot) = -Cum1
									VBoxPlotIn.XYData(iFirst).Y = Cum1
								Else ' show bar 
									NumGroup += 1
									GroupRow(NumGroup) = IRow
									GroupValue(NumGroup) = TransY1
									GroupGrp1(NumGroup) = VBoxPlotIn.XYData(IRow).Grp1
								End If
							End If

							' MidGap ends as the largest absolute single-group value, including
							' the Other total. It becomes the value-axis top for Individual
							' scaling.
							If Math.Abs(GroupValue(NumGroup)) > MidGap Then MidGap = Math.Abs(GroupValue(NumGroup))
						End If
					Next

					' From here on, group counts mean groups actually made. That can be fewer than
					' rows after skipping and merging.
					pBarChart.PlotData.NumGroups = NumGroup
					VBoxPlotIn.SPL.NumGroups = NumGroup
					VBoxPlotIn.SPL.NumGrp1s = NumGroup
					pBarChart.PlotData.PointCount = NumGroup
					' Labels are copied out first because the loop below writes Grp1Name by new
					' rank while it still needs the old names by old Grp1.
					ReDim TempLabels(VBoxPlotIn.SPL.NumRows)

					For IRow = 1 To VBoxPlotIn.SPL.NumRows
						TempLabels(IRow) = VBoxPlotIn.SPL.Grp1Name(IRow)
					Next
					ReDim NewGrp(NumGroup)
					ReDim iGrp(NumGroup)
					' NewGrp(k) receives the position RankDoubles gives group k when GroupValue is
					' ranked under SortOrder.
					ArraySorter.RankDoubles(pBarChart.SortOrder, NumGroup, GroupValue, iGrp, NewGrp)
					' Returns the Other total to a positive value after ranking. With no Other
					' bar, iPlot is 0 and only slot 0 is touched, which no group uses.
					GroupValue(iPlot) = Math.Abs(GroupValue(iPlot))

					' Each group's row keeps its original Grp1 in Grp2 and takes its rank as Grp1
					' and Group, and the label moves with it. Example: a group ranked 1 whose old
					' Grp1 was 4 gets Grp1Name(1) = TempLabels(4).
					For IRow = 1 To NumGroup
						iRowI = GroupRow(IRow)
						VBoxPlotIn.XYData(iRowI).Grp2 = VBoxPlotIn.XYData(iRowI).Grp1
						VBoxPlotIn.XYData(iRowI).Grp1 = NewGrp(IRow)
						VBoxPlotIn.XYData(iRowI).Group = VBoxPlotIn.XYData(iRowI).Grp1
						VBoxPlotIn.SPL.Grp1Name(VBoxPlotIn.XYData(iRowI).Grp1) = TempLabels(VBoxPlotIn.XYData(iRowI).Grp2)
					Next

					' NumParetoBars keeps the Grp1 count from before the merge, which the bar
					' legend entries use. After that, NumGrp1s becomes the number of bars.
					pBarChart.BoxData.NumParetoBars = pBarChart.BoxData.NumGrp1s
					pBarChart.BoxData.NumGrp1s = NumGroup
					' Sum(g, 0) first holds bar g's value and, after the cumulation below, its
					' running total. The array is rebuilt and zeroed for the new bar count.
					ReDim pBarChart.BoxData.Sum(pBarChart.BoxData.NumGrp1s, pBarChart.BoxData.NumGrp2s)
					For ISum1 = 0 To pBarChart.BoxData.NumGrp1s
						For ISum2 = 0 To pBarChart.BoxData.NumGrp2s
							pBarChart.BoxData.Sum(ISum1, ISum2) = 0
						Next
					Next
					ReDim pBarChart.BoxData.iGroup(pBarChart.BoxData.NumGrp1s, pBarChart.BoxData.NumGrp2s)
					ReDim pBarChart.BoxData.iGrp1(pBarChart.BoxData.NumGroups)
					ReDim pBarChart.BoxData.iGrp2(pBarChart.BoxData.NumGroups)
					' Second pass over the kept rows, in group order. Rows are transformed again
					' because Grp1 is now the rank and the first Other row's Y holds the merged
					' total. GPlotArray(k) receives group k's position, value and both group
					' numbers.
					For IRow = 1 To NumGroup
						iRowI = GroupRow(IRow)
						PlotRenderer3.ValidateBoundedValue(VBoxPlotIn.XYData(iRowI).Grp1, XScale, YMinPlotActual, YMaxPlotActual, TransX1, IsXLog)
						PlotRenderer3.ValidateBoundedValue(VBoxPlotIn.XYData(iRowI).Y, YScale, XMin, XMax, TransY1, IsYLogScale)
						If TransY1 >= 0 Then
							With GPlotArray(IRow)
								.X = TransX1
								.Y = TransY1
								.Group = VBoxPlotIn.XYData(iRowI).Grp1 ' sort numbered group 
								.Grp1 = .Group
								.Grp2 = VBoxPlotIn.XYData(iRowI).Grp2
								pBarChart.BoxData.iGroup(.Grp1, 1) = .Group
								' The Other row adds Cum1, the raw merged total, rather than its
								' transformed value.
								If iRowI = iFirst Then
									pBarChart.BoxData.Sum(.Grp1, 0) += Cum1
								Else
									pBarChart.BoxData.Sum(.Grp1, 0) += TransY1
								End If
								pBarChart.BoxData.iGrp1(.Group) = .Grp1
								pBarChart.BoxData.iGrp2(.Group) = .Grp2
								' The group-axis data range is taken from the transformed rank
								' positions of the kept groups.
								If TransX1 > sYMax Then sYMax = TransX1
								If TransX1 < sYMin Then sYMin = TransX1
							End With
						End If
					Next

					' After cumulation, the grand total sits at the end that is walked last:
					' Sum(1, 0) for Ascending and Sum(NumGrp1s, 0) for Descending. DrawParetoBars
					' uses that entry as its percent denominator. Example: Descending bars 10, 5,
					' 2 become 10, 15, 17; Ascending bars 2, 5, 10 become 17, 15, 10.
					Select Case pBarChart.SortOrder
						Case Enums._SortOrder.Ascending
							' Cumulate backwards 
							For I = pBarChart.BoxData.NumGrp1s - 1 To 1 Step -1
								pBarChart.BoxData.Sum(I, 0) += pBarChart.BoxData.Sum(I + 1, 0)
							Next
						Case Enums._SortOrder.Descending
							' Cumulate forwards 
							For I = 2 To pBarChart.BoxData.NumGrp1s
								pBarChart.BoxData.Sum(I, 0) += pBarChart.BoxData.Sum(I - 1, 0)
							Next
					End Select
					' Individual scaling tops the value axis at the largest single bar. Cumulative
					' combines the sums at both ends through SpecialFunctions.Add. Any other
					' AxisScale leaves YTotal at 0.
					Select Case pBarChart.AxisScale
						Case Enums._ParetoScale.Individual
							YTotal = MidGap
						Case Enums._ParetoScale.Cumulative
							If pBarChart.BoxData.NumGrp1s > 0 Then YTotal = SpecialFunctions.Add(pBarChart.BoxData.Sum(pBarChart.BoxData.NumGrp1s, 0), pBarChart.BoxData.Sum(1, 0))
					End Select
					YMin = 0
					' When the autoscale flag is on and groups exist, plotted values, sums, MidGap
					' and YTotal are rescaled to an autoscaled axis. The helper replaces
					' BoxData.Sum with a new array.
					If IsYLog AndAlso NumGroup > 0 Then AxisWindowAutoscaleMinMax(pBarChart.PlotData.PointCount, VBoxPlotIn.SPL.NumGrp1s, YMin, YTotal, MidGap, pBarChart.BoxData.Sum, pBarChart.Axis(pBarChart.Meta.LoNum), GPlotArray, pBarChart.BarS.Stack, pBarChart.AxisScale)
					' With no kept groups, each axis gets a unit-wide data range starting at the
					' last transformed values, so the scaling steps below have a non-empty span.
					If NumGroup = 0 Then
						sYMin = TransX1
						sYMax = TransX1 + 1
						YMin = TransY1
						YTotal = TransY1 + 1
					End If

					' Both group axes share the position range, and both value axes share YMin
					' through YTotal. A cancellation noticed right after this returns before any
					' template text is filled, so no restore is needed there.
					pBarChart.Axis(pBarChart.Meta.HighGroup).Ref.DataMax = sYMax
					pBarChart.Axis(pBarChart.Meta.HighGroup).Ref.DataMin = sYMin
					pBarChart.Axis(pBarChart.Meta.LowGroup).Ref.DataMax = sYMax
					pBarChart.Axis(pBarChart.Meta.LowGroup).Ref.DataMin = sYMin
					pBarChart.Axis(pBarChart.Meta.LoNum).Ref.DataMax = YTotal
					pBarChart.Axis(pBarChart.Meta.LoNum).Ref.DataMin = YMin
					pBarChart.Axis(pBarChart.Meta.HiNum).Ref.DataMax = YTotal
					pBarChart.Axis(pBarChart.Meta.HiNum).Ref.DataMin = YMin
					' - - - - 
					If pBackgroundWorker.CancellationPending Then Exit Sub
					' - - - - 
					ReDim Preserve GPlotArray(NumGroup)
					' set the active logical for the reference line if the axis is active
					AxisScaling.SetAxisSideFlags(pBarChart.Axis(pBarChart.Meta.LowGroup).Line.Active, pBarChart.Axis(pBarChart.Meta.LowGroup).Ref.Active, pBarChart.Meta.ShowAxis(pBarChart.Meta.LoNum),
						pBarChart.Meta.ShowAxis(pBarChart.Meta.HiNum))

					' Before this call, GPlotArray is trimmed to NumGroup entries for
					' PrepareBarValues. The value axis's line and reference flags depend on the
					' ShowAxis settings of the two group axes, mirroring the call above.
					AxisScaling.SetAxisSideFlags(pBarChart.Axis(pBarChart.Meta.LoNum).Line.Active,
						pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Active,
						pBarChart.Meta.ShowAxis(pBarChart.Meta.LowGroup),
						pBarChart.Meta.ShowAxis(pBarChart.Meta.HighGroup))

					' LogScale records each direction's axis Scale setting, taken from the
					' HighGroup axis for iX and the LoNum axis for iY.
					pBarChart.PlotData.LogScale(iX) = pBarChart.Axis(pBarChart.Meta.HighGroup).Scale
					pBarChart.PlotData.LogScale(iY) = pBarChart.Axis(pBarChart.Meta.LoNum).Scale

					' Both group axes are scaled over sYMin through sYMax, and both value axes
					' over YMin through YTotal, with the final argument False in each call.
					PlotFormFactory.ApplyAxisScale(pBarChart.Axis(pBarChart.Meta.HighGroup), pBarChart.Axis(pBarChart.Meta.LowGroup), sYMin, sYMax, False)
					PlotFormFactory.ApplyAxisScale(pBarChart.Axis(pBarChart.Meta.LoNum), pBarChart.Axis(pBarChart.Meta.HiNum), YMin, YTotal, False)

					' fix up label structures if necessary 
					PlotRenderer3.FillTemplateText(pBarChart.Axis(pBarChart.Meta.HighGroup).Label, VBoxPlotIn.SPL)
					' FillTemplateText rewrites these labels from SPL for this drawing. Every
					' label filled here is put back by RestoreTextLine at RestoreLabels, so a
					' label added to one list must be added to the other.
					PlotRenderer3.FillTemplateText(pBarChart.Axis(pBarChart.Meta.LowGroup).Label, VBoxPlotIn.SPL)
					PlotRenderer3.FillTemplateText(pBarChart.Axis(pBarChart.Meta.LoNum).Label, VBoxPlotIn.SPL)
					PlotRenderer3.FillTemplateText(pBarChart.Axis(pBarChart.Meta.HiNum).Label, VBoxPlotIn.SPL)

					PlotRenderer3.FillTemplateText(pBarChart.Labs.Title1(iLoHorizontal), VBoxPlotIn.SPL)
					PlotRenderer3.FillTemplateText(pBarChart.Labs.Title2(iLoHorizontal), VBoxPlotIn.SPL)
					PlotRenderer3.FillTemplateText(pBarChart.Labs.Title1(iHiHorizontal), VBoxPlotIn.SPL)
					PlotRenderer3.FillTemplateText(pBarChart.Labs.Title2(iHiHorizontal), VBoxPlotIn.SPL)
					PlotRenderer3.FillTemplateText(pBarChart.Labs.Title1(iLoVertical), VBoxPlotIn.SPL)
					PlotRenderer3.FillTemplateText(pBarChart.Labs.Title2(iLoVertical), VBoxPlotIn.SPL)
					PlotRenderer3.FillTemplateText(pBarChart.Labs.Title1(iHiVertical), VBoxPlotIn.SPL)
					PlotRenderer3.FillTemplateText(pBarChart.Labs.Title2(iHiVertical), VBoxPlotIn.SPL)
					' Comments are filled by index from 1 to NumComments, and the same range is
					' restored.
					For ICom = 1 To pBarChart.Labs.NumComments
						PlotRenderer3.FillTemplateText(pBarChart.Labs.Comments(ICom), VBoxPlotIn.SPL)
					Next
					PlotRenderer3.FillTemplateText(pBarChart.Legend.Label, VBoxPlotIn.SPL)
					PlotRenderer3.FillTemplateText(pBarChart.Legend.Label2, VBoxPlotIn.SPL)
					' - - - - 
					If pBackgroundWorker.CancellationPending Then GoTo RestoreLabels
					' - - - - 

					PlotRenderer3.ComputeAxisRange(pBarChart.Axis(pBarChart.Meta.LoNum))

					PlotRenderer3.ComputeAxisRange(pBarChart.Axis(pBarChart.Meta.HiNum))

					LegendDrawing.ComputeAxisScale(pBarChart.NumFactors, pBarChart.Axis(pBarChart.Meta.HighGroup), VBoxPlotIn.SPL, M, False)
					LegendDrawing.ComputeAxisScale(pBarChart.NumFactors, pBarChart.Axis(pBarChart.Meta.LowGroup), VBoxPlotIn.SPL, M, False)
					' Set the plot limits 
					pBarChart.Meta.Max(iX) = pBarChart.Axis(pBarChart.Meta.HighGroup).Ref.Maximum
					' Meta.Min and Meta.Max for iX and iY come from the scaled group and value
					' axes. The extension-line check and the slope and intercept step below read
					' them.
					pBarChart.Meta.Min(iX) = pBarChart.Axis(pBarChart.Meta.HighGroup).Ref.Minimum

					pBarChart.Meta.Max(iY) = pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Maximum
					pBarChart.Meta.Min(iY) = pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Minimum
					TempLab = ""
					' Label sizes are measured before LayoutBarChart places the axes. The HiNum
					' side is measured against YMax, which is that axis's maximum for Individual
					' scaling and YTotal for Cumulative.
					ForestPlotRenderer.MeasureAxisLabels(pBarChart.Axis(pBarChart.Meta.LoNum), M, 0)
					Select Case pBarChart.AxisScale
						Case Enums._ParetoScale.Individual
							YMax = pBarChart.Axis(pBarChart.Meta.HiNum).Ref.Maximum
						Case Enums._ParetoScale.Cumulative
							YMax = YTotal
					End Select
					ForestPlotRenderer.MeasureAxisLabels(pBarChart.Axis(pBarChart.Meta.HiNum), M, YMax)
					ForestPlotRenderer.MeasureAxisLabels(pBarChart.Axis(pBarChart.Meta.LowGroup), M, 0)
					ForestPlotRenderer.MeasureAxisLabels(pBarChart.Axis(pBarChart.Meta.HighGroup), M, 0)

					PlotFormFactory.BuildExtraLines(pBarChart.NumExtraLines, pBarChart.ExtraLines, pBarChart.ExtraLineAddEnds, pBarChart.GridLine1(0), pBarChart.GridLine2(0), pBarChart.GridLine1(1), pBarChart.GridLine2(1))

					' Only the first NumGrpAssigned legend group labels are switched on here;
					' UpdateGroupLegendVisibility then works from the bar count.
					For I = 1 To NumGrpAssigned
						pBarChart.Legend.GroupLabels(I).ShowGroup = True
					Next

					LegendLayout.UpdateGroupLegendVisibility(pBarChart.BoxData.NumGrp1s, False, pBarChart.Legend)

					LegendLayout.LayoutLegendTitles(1, pBarChart.Legend, M)

					' Legend entries are handled in passes. Step 1 runs here, then Entry is
					' reallocated from the NumEntries left by step 1 plus 10 spare slots (ReDim
					' without Preserve, so it starts empty), then step 2 runs and FitLegendLayout
					' sizes the legend within the data area. Step 3 draws from DrawLegend.
					DrawLegendEntries(1, pBarChart, M)
					ReDim pBarChart.Legend.Entry(pBarChart.Legend.NumEntries + 10)

					DrawLegendEntries(2, pBarChart, M)

					LegendLayout.FitLegendLayout(pBarChart.PlotData.DataWidth, pBarChart.PlotData.DataHeight, pBarChart.Legend)
					' - - - - 
					If pBackgroundWorker.CancellationPending Then GoTo RestoreLabels
					' - - - - 

					BarChartRenderer.LayoutBarChart(pBarChart, M)

					' LayoutBarChart has just set AxisLoc, RightEdge and Bottom, which everything
					' from here on uses. The background covers 0 to RightEdge by 0 to Bottom.
					If pBarChart.PlotData.ShowBackgroundFill Then
						AxisHelper.FillRectangle(pBarChart.PlotData.BackgroundTransparency, pBarChart.PlotData.BackgroundFill, 0, pBarChart.Meta.RightEdge, 0, pBarChart.Meta.Bottom, M)
					End If

					If pBarChart.PlotData.ShowBackgroundFrame Then
						AxisHelper.DrawBoxOutline(pBarChart.PlotData.BackgroundFrame, 0, pBarChart.Meta.RightEdge, 0, pBarChart.Meta.Bottom, M)
					End If

					' The interior rectangle spans the four axis positions, each pushed outward by
					' that side's iExtend.
					XLast = pBarChart.Meta.AxisLoc(iLoVertical) - pBarChart.Meta.iExtend(iLoVertical)
					XFirstInBar = pBarChart.Meta.AxisLoc(iHiVertical) + pBarChart.Meta.iExtend(iHiVertical)
					YLastInBar = pBarChart.Meta.AxisLoc(iLoHorizontal) - pBarChart.Meta.iExtend(iLoHorizontal)
					XFirst2 = pBarChart.Meta.AxisLoc(iHiHorizontal) + pBarChart.Meta.iExtend(iHiHorizontal)
					If pBarChart.PlotData.ShowInteriorFill <> 0 Then
						AxisHelper.FillRectangle(pBarChart.PlotData.InteriorTransparency, pBarChart.PlotData.InteriorFill, XLast, XFirstInBar, YLastInBar, XFirst2, M)
					End If

					' ComputeSlopeIntercept takes iY's Min and Max with the LowGroup and HighGroup
					' axis locations, and iX's with the LoNum and HiNum locations. The results are
					' then copied to both axes of each role.
					ChartRenderer2.ComputeSlopeIntercept(pBarChart.Meta.Min(iY), pBarChart.Meta.Max(iY), SpecialFunctions.ToDoubleOrDefault(pBarChart.Meta.AxisLoc(pBarChart.Meta.LowGroup), 0), SpecialFunctions.ToDoubleOrDefault(pBarChart.Meta.AxisLoc(pBarChart.Meta.HighGroup), 0), pBarChart.Meta.Intercept(iY), pBarChart.Meta.Slope(iY))

					ChartRenderer2.ComputeSlopeIntercept(pBarChart.Meta.Min(iX), pBarChart.Meta.Max(iX), SpecialFunctions.ToDoubleOrDefault(pBarChart.Meta.AxisLoc(pBarChart.Meta.LoNum), 0), SpecialFunctions.ToDoubleOrDefault(pBarChart.Meta.AxisLoc(pBarChart.Meta.HiNum), 0), pBarChart.Meta.Intercept(iX), pBarChart.Meta.Slope(iX))

					pBarChart.Axis(pBarChart.Meta.LowGroup).Intercept = pBarChart.Meta.Intercept(iX)
					pBarChart.Axis(pBarChart.Meta.LowGroup).Slope = pBarChart.Meta.Slope(iX)
					pBarChart.Axis(pBarChart.Meta.HighGroup).Intercept = pBarChart.Meta.Intercept(iX)
					pBarChart.Axis(pBarChart.Meta.HighGroup).Slope = pBarChart.Meta.Slope(iX)

					pBarChart.Axis(pBarChart.Meta.LoNum).Intercept = pBarChart.Meta.Intercept(iY)
					pBarChart.Axis(pBarChart.Meta.LoNum).Slope = pBarChart.Meta.Slope(iY)
					pBarChart.Axis(pBarChart.Meta.HiNum).Intercept = pBarChart.Meta.Intercept(iY)
					pBarChart.Axis(pBarChart.Meta.HiNum).Slope = pBarChart.Meta.Slope(iY)
					' - - - - 
					If pBackgroundWorker.CancellationPending Then GoTo RestoreLabels
					' - - - - 

					AxisHelper.DrawAxisPart(-1, pBarChart.Axis(pBarChart.Meta.LoVert), pBarChart.Meta, M)
					' Each axis gets DrawAxisPart with part -1 before bars are prepared; the
					' numbered parts are drawn later in the order loop.
					AxisHelper.DrawAxisPart(-1, pBarChart.Axis(pBarChart.Meta.HiVert), pBarChart.Meta, M)
					AxisHelper.DrawAxisPart(-1, pBarChart.Axis(pBarChart.Meta.HiHort), pBarChart.Meta, M)
					AxisHelper.DrawAxisPart(-1, pBarChart.Axis(pBarChart.Meta.LoHort), pBarChart.Meta, M)

					' BarS must be filled by PrepareBarValues before the loop, because
					' DrawParetoBars reads BarS.Y, YMin, YMax, XMin and XMax.
					BarChartRenderer.BuildBarOrder(pBarChart)
					PrepareBarValues(pBarChart, GPlotArray)

					' FillIndexTable fills LineNum and NumIndex starting from a single slot. The
					' loop reads LineNum(Order(iOrder)) as the part code JX.
					ReDim LineNum(0)

					PlotFormFactory.FillIndexTable(0, NumIndex, LineNum)

					' Extension lines are all dropped, with NumExtensionLines set to 0, when the
					' checked value lies outside Meta.Min through Max for axis index 0 when
					' rotated or 1 otherwise.
					If pBarChart.NumExtensionLines > 0 Then
						If pBarChart.Meta.Rotated Then
							iAxis = 0
						Else
							iAxis = 1
						End If
						If Not (pBarChart.ExtensionLines(iAxis).Value <= pBarChart.Meta.Max(iAxis) And pBarChart.ExtensionLines(iAxis).Value >= pBarChart.Meta.Min(iAxis)) Then
							pBarChart.NumExtensionLines = 0
						End If
					End If

					' Parts are drawn in the chart's Order. Codes: 0 titles, 1 axis labels, 2 and
					' 3 grids, 4 and 7 axis lines, 5 and 8 reference labels, 6 and 9 ticks, 10 to
					' 14 bar parts, 16 lines, 17 extra symbols, 18 comments, 19 legend. Codes not
					' listed draw nothing. Cancellation is checked before each part and still
					' restores labels.
					For iOrder = 0 To pBarChart.NumOrder

						' - - - - 
						If pBackgroundWorker.CancellationPending Then GoTo RestoreLabels
						' - - - - 
						JX = LineNum(pBarChart.Order(iOrder))
						Select Case JX
							Case 0
								PlotRenderer3.DrawTextLineOffset(pBarChart.Meta.AxisLoc(iLoVertical), pBarChart.Meta.AxisLoc(iHiVertical), pBarChart.Meta.iPlot(iLoVertical), pBarChart.Meta.iPlot(iHiVertical), pBarChart.Meta.Title1(iLoHorizontal), iLoHorizontal, pBarChart.Labs.Title1(iLoHorizontal), M)
								PlotRenderer3.DrawTextLineOffset(pBarChart.Meta.AxisLoc(iLoVertical), pBarChart.Meta.AxisLoc(iHiVertical), pBarChart.Meta.iPlot(iLoVertical), pBarChart.Meta.iPlot(iHiVertical), pBarChart.Meta.Title2(iLoHorizontal), iLoHorizontal, pBarChart.Labs.Title2(iLoHorizontal), M)
								PlotRenderer3.DrawTextLineOffset(pBarChart.Meta.AxisLoc(iLoVertical), pBarChart.Meta.AxisLoc(iHiVertical), pBarChart.Meta.iPlot(iLoVertical), pBarChart.Meta.iPlot(iHiVertical), pBarChart.Meta.Title1(iHiHorizontal), iHiHorizontal, pBarChart.Labs.Title1(iHiHorizontal), M)
								PlotRenderer3.DrawTextLineOffset(pBarChart.Meta.AxisLoc(iLoVertical), pBarChart.Meta.AxisLoc(iHiVertical), pBarChart.Meta.iPlot(iLoVertical), pBarChart.Meta.iPlot(iHiVertical), pBarChart.Meta.Title2(iHiHorizontal), iHiHorizontal, pBarChart.Labs.Title2(iHiHorizontal), M)
								PlotRenderer3.DrawTextLine(pBarChart.Meta.Title1(iLoVertical), pBarChart.Meta.AxisLoc(iLoHorizontal), pBarChart.Meta.AxisLoc(iHiHorizontal), iLoVertical, pBarChart.Labs.Title1(iLoVertical), M)
								PlotRenderer3.DrawTextLine(pBarChart.Meta.Title2(iLoVertical), pBarChart.Meta.AxisLoc(iLoHorizontal), pBarChart.Meta.AxisLoc(iHiHorizontal), iLoVertical, pBarChart.Labs.Title2(iLoVertical), M)
								PlotRenderer3.DrawTextLine(pBarChart.Meta.Title1(iHiVertical), pBarChart.Meta.AxisLoc(iLoHorizontal), pBarChart.Meta.AxisLoc(iHiHorizontal), iHiVertical, pBarChart.Labs.Title1(iHiVertical), M)
								PlotRenderer3.DrawTextLine(pBarChart.Meta.Title2(iHiVertical), pBarChart.Meta.AxisLoc(iLoHorizontal), pBarChart.Meta.AxisLoc(iHiHorizontal), iHiVertical, pBarChart.Labs.Title2(iHiVertical), M)
							Case 1
								PlotRenderer3.DrawTextLineOffset(pBarChart.Meta.AxisLoc(iLoVertical), pBarChart.Meta.AxisLoc(iHiVertical), pBarChart.Meta.AxisLoc(iLoVertical), pBarChart.Meta.AxisLoc(iHiVertical), pBarChart.Meta.AxisLabelLoc(iLoHorizontal), pBarChart.Meta.HiHort, pBarChart.Axis(pBarChart.Meta.HiHort).Label, M)
								PlotRenderer3.DrawTextLineOffset(pBarChart.Meta.AxisLoc(iLoVertical), pBarChart.Meta.AxisLoc(iHiVertical), pBarChart.Meta.AxisLoc(iLoVertical), pBarChart.Meta.AxisLoc(iHiVertical), pBarChart.Meta.AxisLabelLoc(iHiHorizontal), pBarChart.Meta.LoHort, pBarChart.Axis(pBarChart.Meta.LoHort).Label, M)
								PlotRenderer3.DrawTextLine(pBarChart.Meta.AxisLabelLoc(iLoVertical), pBarChart.Meta.AxisLoc(iLoHorizontal), pBarChart.Meta.AxisLoc(iHiHorizontal), pBarChart.Meta.LoVert, pBarChart.Axis(pBarChart.Meta.LoVert).Label, M)
								PlotRenderer3.DrawTextLine(pBarChart.Meta.AxisLabelLoc(iHiVertical), pBarChart.Meta.AxisLoc(iLoHorizontal), pBarChart.Meta.AxisLoc(iHiHorizontal), pBarChart.Meta.HiVert, pBarChart.Axis(pBarChart.Meta.HiVert).Label, M)
							' Only one horizontal axis draws grid lines: HiHort when it has major
							' or minor grids, otherwise LoHort. Extra lines of direction 0 are
							' drawn afterwards in either case.
							Case 2
								Test = False
								' If axis have gridlines then ... 
								If pBarChart.Axis(pBarChart.Meta.HiHort).GridMajor.Active = 0 Then
								Else
									Test = True
								End If
								If pBarChart.Axis(pBarChart.Meta.HiHort).GridMinor.Active = 0 Then
								Else
									Test = True
								End If
								If Test Then
									AxisHelper.DrawAxisPart(2, pBarChart.Axis(pBarChart.Meta.HiHort), pBarChart.Meta, M)
								End If
								If Not (Test) Then
									If pBarChart.Axis(pBarChart.Meta.LoHort).GridMajor.Active = 0 Then
									Else
										Test = True
									End If
									If pBarChart.Axis(pBarChart.Meta.LoHort).GridMinor.Active = 0 Then
									Else
										Test = True
									End If
									If Test Then
										AxisHelper.DrawAxisPart(2, pBarChart.Axis(pBarChart.Meta.LoHort), pBarChart.Meta, M)
									End If
								End If
								AxisHelper.DrawExtraLines2(0, pBarChart.Meta, pBarChart.NumExtraLines, pBarChart.ExtraLines, pBarChart.ExtraLineAddEnds, pBarChart.Axis(pBarChart.Meta.LoVert), pBarChart.Axis(pBarChart.Meta.HiHort), M)
							' Same rule for the vertical axes: LoVert when it has major or minor
							' grids, otherwise HiVert. Extra lines of direction 1 are drawn
							' afterwards.
							Case 3
								Test = False
								' If axis have gridlines then ... 
								If pBarChart.Axis(pBarChart.Meta.LoVert).GridMajor.Active = 0 Then
								Else
									Test = True
								End If
								If pBarChart.Axis(pBarChart.Meta.LoVert).GridMinor.Active = 0 Then
								Else
									Test = True
								End If
								If Test Then
									AxisHelper.DrawAxisPart(3, pBarChart.Axis(pBarChart.Meta.LoVert), pBarChart.Meta, M)
								End If
								If Not (Test) Then
									If pBarChart.Axis(pBarChart.Meta.HiVert).GridMajor.Active = 0 Then
									Else
										Test = True
									End If
									If pBarChart.Axis(pBarChart.Meta.HiVert).GridMinor.Active = 0 Then
									Else
										Test = True
									End If
									If Test Then
										AxisHelper.DrawAxisPart(3, pBarChart.Axis(pBarChart.Meta.HiVert), pBarChart.Meta, M)
									End If
								End If
								AxisHelper.DrawExtraLines2(1, pBarChart.Meta, pBarChart.NumExtraLines, pBarChart.ExtraLines, pBarChart.ExtraLineAddEnds, pBarChart.Axis(pBarChart.Meta.LoVert), pBarChart.Axis(pBarChart.Meta.HiHort), M)

							Case 4
								' An axis line is drawn only when Line.Active is exactly 1.
								If pBarChart.Axis(pBarChart.Meta.HiHort).Line.Active = 1 Then
									AxisHelper.DrawAxisPart(4, pBarChart.Axis(pBarChart.Meta.HiHort), pBarChart.Meta, M)
								End If

								If pBarChart.Axis(pBarChart.Meta.LoHort).Line.Active = 1 Then
									AxisHelper.DrawAxisPart(4, pBarChart.Axis(pBarChart.Meta.LoHort), pBarChart.Meta, M)
								End If
							Case 5
								' Reference labels on the horizontal axes always pass False as the
								' third argument. The vertical axes pass True only in orientation
								' 1.
								If pBarChart.Axis(pBarChart.Meta.HiHort).Ref.Active Then
									' Used for Reference Lines only 
									ChartRenderer2.DrawAxisLabels(pBarChart.Axis(pBarChart.Meta.HiHort), M, False)
								End If
								If pBarChart.Axis(pBarChart.Meta.LoHort).Ref.Active Then
									' Used for Reference Lines only 
									ChartRenderer2.DrawAxisLabels(pBarChart.Axis(pBarChart.Meta.LoHort), M, False)
								End If
							Case 6
								' Unlike grids, ticks are drawn on both horizontal axes, each one
								' when its major or minor ticks are on; Test is reset between the
								' two checks.
								Test = False
								If pBarChart.Axis(pBarChart.Meta.HiHort).TickMajor.Active = 0 Then
								Else
									Test = True
								End If
								If pBarChart.Axis(pBarChart.Meta.HiHort).TickMinor.Active = 0 Then
								Else
									Test = True
								End If
								If Test Then
									AxisHelper.DrawAxisPart(6, pBarChart.Axis(pBarChart.Meta.HiHort), pBarChart.Meta, M)
								End If
								Test = False
								If pBarChart.Axis(pBarChart.Meta.LoHort).TickMajor.Active = 0 Then
								Else
									Test = True
								End If
								If pBarChart.Axis(pBarChart.Meta.LoHort).TickMinor.Active = 0 Then
								Else
									Test = True
								End If

								If Test Then
									AxisHelper.DrawAxisPart(6, pBarChart.Axis(pBarChart.Meta.LoHort), pBarChart.Meta, M)
								End If
							Case 7
								If pBarChart.Axis(pBarChart.Meta.LoVert).Line.Active = 1 Then
									AxisHelper.DrawAxisPart(7, pBarChart.Axis(pBarChart.Meta.LoVert), pBarChart.Meta, M)
								End If

								If pBarChart.Axis(pBarChart.Meta.HiVert).Line.Active = 1 Then
									AxisHelper.DrawAxisPart(7, pBarChart.Axis(pBarChart.Meta.HiVert), pBarChart.Meta, M)
								End If
							Case 8
								' FirstBarRef is True only for orientation 1 and is passed to both
								' vertical reference-label calls.
								FirstBarRef = pBarChart.PlotData.Orientation = 1
								If pBarChart.Axis(pBarChart.Meta.LoVert).Ref.Active Then
									ChartRenderer2.DrawAxisLabels(pBarChart.Axis(pBarChart.Meta.LoVert), M, FirstBarRef)
								End If
								If pBarChart.Axis(pBarChart.Meta.HiVert).Ref.Active Then
									ChartRenderer2.DrawAxisLabels(pBarChart.Axis(pBarChart.Meta.HiVert), M, FirstBarRef)
								End If
							Case 9
								' Same tick rule for the two vertical axes, each checked and drawn
								' on its own.
								Test = False

								' If axis have tick marks then ... 
								If pBarChart.Axis(pBarChart.Meta.LoVert).TickMajor.Active = 0 Then
								Else
									Test = True
								End If
								If pBarChart.Axis(pBarChart.Meta.LoVert).TickMinor.Active = 0 Then
								Else
									Test = True
								End If
								If Test Then
									AxisHelper.DrawAxisPart(9, pBarChart.Axis(pBarChart.Meta.LoVert), pBarChart.Meta, M)
								End If
								Test = False
								If pBarChart.Axis(pBarChart.Meta.HiVert).TickMajor.Active = 0 Then
								Else
									Test = True
								End If
								If pBarChart.Axis(pBarChart.Meta.HiVert).TickMinor.Active = 0 Then
								Else
									Test = True
								End If
								If Test Then
									AxisHelper.DrawAxisPart(9, pBarChart.Axis(pBarChart.Meta.HiVert), pBarChart.Meta, M)
								End If
							' Part 11 is fill, 12 border, 13 cumulative line and 14 symbols;
							' DrawParetoBars chooses what to draw from the code.
							Case 11 To 14
								' Draw appropriate data 
								DrawParetoBars(JX, pBarChart, M)
							Case 10
								' Part 10 calls DrawParetoBars only when a connect option is set;
								' inside, the connector itself depends on ShowConnectBetweenMeans.
								Found = False

								If pBarChart.BarS.ShowConnectBetweenMeans <> 0 Then
									Found = True
								End If
								If pBarChart.BarS.ShowConnectWithinMeans <> 0 Then
									Found = True
								End If
								If Found = False Then

								Else
									DrawParetoBars(JX, pBarChart, M)
								End If

							Case 16
								' Lines and extra symbols are drawn only when their counts are
								' positive.
								If pBarChart.NumLines > 0 Then
									AxisHelper.DrawActiveLines(pBarChart.Meta.Rotated, pBarChart.NumLines, pBarChart.Line, pBarChart.Meta, pBarChart.Axis(pBarChart.Meta.LoVert), pBarChart.Axis(pBarChart.Meta.HiHort), M)
								End If
							Case 17
								If pBarChart.ExtraSymbols.NumRefs > 0 Then
									BarChartRenderer.DrawExtraSymbols(pBarChart, M)
								End If
							Case 18
								' Each comment is drawn against the LoVert and LoHort axes, using
								' the Rotated flag to place it.
								For ICom = 1 To pBarChart.Labs.NumComments
									AxisHelper.DrawComment(pBarChart.Meta.Rotated, pBarChart.Labs.Comments(ICom), pBarChart.Axis(pBarChart.Meta.LoVert), pBarChart.Axis(pBarChart.Meta.LoHort), pBarChart.Meta, M)
								Next ICom
							Case 19
								If pBarChart.Legend.ShowLegend Then
									DrawLegend(pBarChart, M)
								End If
						End Select
					Next
				End Using
			End Using
' Reached by falling through after the loop or by GoTo on cancellation. Leaving the Using blocks
' through GoTo still disposes the Graphics and the metafile.
RestoreLabels:
			' recover labels altered above
			PlotRenderer3.RestoreTextLine(pBarChart.Axis(pBarChart.Meta.HighGroup).Label)
			PlotRenderer3.RestoreTextLine(pBarChart.Axis(pBarChart.Meta.LowGroup).Label)
			PlotRenderer3.RestoreTextLine(pBarChart.Axis(pBarChart.Meta.LoNum).Label)
			PlotRenderer3.RestoreTextLine(pBarChart.Axis(pBarChart.Meta.HiNum).Label)

			PlotRenderer3.RestoreTextLine(pBarChart.Labs.Title1(iLoHorizontal))
			PlotRenderer3.RestoreTextLine(pBarChart.Labs.Title2(iLoHorizontal))
			PlotRenderer3.RestoreTextLine(pBarChart.Labs.Title1(iHiHorizontal))
			PlotRenderer3.RestoreTextLine(pBarChart.Labs.Title2(iHiHorizontal))
			PlotRenderer3.RestoreTextLine(pBarChart.Labs.Title1(iLoVertical))
			PlotRenderer3.RestoreTextLine(pBarChart.Labs.Title2(iLoVertical))
			PlotRenderer3.RestoreTextLine(pBarChart.Labs.Title1(iHiVertical))
			PlotRenderer3.RestoreTextLine(pBarChart.Labs.Title2(iHiVertical))

			For I = 1 To pBarChart.Labs.NumComments
				PlotRenderer3.RestoreTextLine(pBarChart.Labs.Comments(I))
			Next
			PlotRenderer3.RestoreTextLine(pBarChart.Legend.Label)
			PlotRenderer3.RestoreTextLine(pBarChart.Legend.Label2)
		End Sub


		''' <summary>
		''' Draws the legend box at Legend.Left and Top with its Width and Height: optional fill,
		''' then frame, then titles and entries in pass 3. RenderChart calls it for part 19 once
		''' layout has sized the legend.
		''' </summary>
		Public Sub DrawLegend(ByVal pBarChart As BarChartRenderer.BarChartStructure, ByRef pGraphics As System.Drawing.Graphics)

			Dim Return_Over As Integer = 0

			Dim LegendX1 As Integer = pBarChart.Legend.Left

			' ShowLegend is tested as a number here, so any non-zero value draws the legend.
			If pBarChart.Legend.ShowLegend <> 0 Then

				Dim LegendY1, LegendX2 As Integer
				LegendX2 = pBarChart.Legend.Left + pBarChart.Legend.Width

				LegendY1 = pBarChart.Legend.Top + pBarChart.Legend.Height
				If pBarChart.Legend.ShowFill Then
					AxisHelper.FillRectangle(pBarChart.Legend.Transparency, pBarChart.Legend.Fill, LegendX1, LegendX2, pBarChart.Legend.Top, LegendY1, pGraphics)
				End If

				If pBarChart.Legend.ShowFrame Then
					AxisHelper.DrawBoxOutline(pBarChart.Legend.Frame, LegendX1, LegendX2, pBarChart.Legend.Top, LegendY1, pGraphics)
				End If

				LegendLayout.LayoutLegendTitles(3, pBarChart.Legend, pGraphics)

				DrawLegendEntries(3, pBarChart, pGraphics)

			End If

		End Sub


		''' <summary>
		''' Runs one legend pass over the entry kinds in Legend.EntryOrder. Passes 1 and 2 come from
		''' RenderChart before layout, and pass 3 comes from DrawLegend to draw.
		''' </summary>
		Public Sub DrawLegendEntries(ByVal pStep As Integer, ByRef pBarChart As BarChartRenderer.BarChartStructure, ByRef pGraphics As Graphics)
			' EntryId is reset so that each pass numbers its entries from zero in the same order.
			pBarChart.Legend.EntryId = 0
			For i = 0 To pBarChart.Legend.NumEntryOrder
				' Kind 0 is the bar groups, 1 the lines and 2 the extra symbols; any other value
				' adds nothing.
				Select Case pBarChart.Legend.EntryOrder(i)
					Case 0
						' Bar entries use NumParetoBars, the Grp1 count from before merging,
						' together with the relabelled Grp1Name array.
						BarChartRenderer.DrawLegend(pStep, pBarChart.Formtype, pBarChart.BoxData.NumParetoBars, pBarChart.BarS.FillGroups, pBarChart.BarS.Border.Line, pBarChart.BarS.SymGroups, pBarChart.BoxData.Grp1Name, pBarChart.Legend, pBarChart.BarS.BarOrDot, pGraphics)
					Case 1
						LegendLayout.DrawLineGroupLabels(pStep, pBarChart.NumLines, pBarChart.Legend, pBarChart.ExtraLines, pBarChart.Line, pGraphics)
					Case 2
						LegendLayout.DrawSymbolLabels(pStep, pBarChart.Legend, pBarChart.ExtraSymbols, pGraphics)
				End Select
			Next
		End Sub

		''' <summary>
		''' Draws one part (10 to 14) of every bar. Each bar is walked from the smallest partial sum
		''' toward the grand total, its pixel geometry is computed, and fill, border, symbol and
		''' labels are drawn as the part and flags allow. Bar centres and heights are stored in
		''' Connect, so that part 10 can join the bar tops and part 13 can join the cumulative
		''' positions after the loop.
		''' </summary>
		Private Sub DrawParetoBars(ByVal pPart As Integer, ByVal pBarChart As BarChartRenderer.BarChartStructure, ByRef pGraphics As System.Drawing.Graphics)

			Dim Denom As Double
			Dim jStart, jStep, jEnd, VarGrp, BarStart, BarEnd, BarMid As Integer
			Dim LabelBase, LabelValue, PctValue, PctBase, PctTop As Double
			Dim ConnectMinMax As LegendStructures.XYMinMaxType
			Dim ISymGrp As Integer
			Dim LineMinMax As LegendStructures.XYMinMaxType

			' Nothing to draw without plotted points.
			If pBarChart.PlotData.PointCount < 1 Then Exit Sub

			Dim GroupWidth As Integer
			Dim Connect(,) As LegendStructures.Connect0Structure
			Dim LastMid As Integer
			Dim NumBars As Double
			Dim ZYFirst() As Double
			Dim PrevCumPos As Integer
			Dim RangeX As Double
			Dim iDirX1, iDirX2, iDirY1, iDirY2 As Integer
			Dim WidthX As Double

			' The zero guards keep XPlotWidth and NumBars at least 1, so RangeX and the pixel
			' scales below never divide by zero.
			Dim XPlotWidth As Double = Math.Abs(pBarChart.BarS.XMax - pBarChart.BarS.XMin)
			If XPlotWidth = 0 Then XPlotWidth = 1
			NumBars = pBarChart.BoxData.NumGrp1s
			If NumBars = 0 Then NumBars = 1
			RangeX = NumBars / XPlotWidth
			If pBarChart.BoxData.NumGrp1s > 0 Then
				' GroupWidth is the pixel distance between the two value-axis locations, less the
				' GapGroup percentage, shared over the bars and scaled by RangeX. Example: 600 px,
				' GapGroup 20, 5 bars, XPlotWidth 5 gives 600 × 0.8 / 5 × 1 = 96 px.
				GroupWidth = CInt(Math.Abs(pBarChart.Meta.AxisLoc(pBarChart.Meta.LoNum) - pBarChart.Meta.AxisLoc(pBarChart.Meta.HiNum)) * (1 - pBarChart.GapGroup / 100) / pBarChart.BoxData.NumGrp1s * RangeX)
			Else
				GroupWidth = CInt(Math.Abs(pBarChart.Meta.AxisLoc(pBarChart.Meta.LoNum) - pBarChart.Meta.AxisLoc(pBarChart.Meta.HiNum)) * (1 - pBarChart.GapGroup / 100) * RangeX)
			End If
			' make sure that minimum width is 1 
			If GroupWidth < 1 Then GroupWidth = 1

			Dim CumValue, CumRaw As Double
			Dim CumInRange As Boolean
			Dim PrevCumValue, PrevCumRaw, HeightY As Double
			Dim InRange As Boolean

			' HeightY is pixels per value unit, measured between the two group-axis locations over
			' the BarS Y range; a non-positive range becomes 1.
			Dim RangeY As Double = Math.Abs(pBarChart.BarS.YMax - pBarChart.BarS.YMin)
			If RangeY <= 0 Then RangeY = 1

			HeightY = Math.Abs(pBarChart.Meta.AxisLoc(pBarChart.Meta.HighGroup) - pBarChart.Meta.AxisLoc(pBarChart.Meta.LowGroup)) / RangeY

			' WidthX is pixels per group-axis unit, measured between the two value-axis locations.
			WidthX = Math.Abs(pBarChart.Meta.AxisLoc(pBarChart.Meta.HiNum) - pBarChart.Meta.AxisLoc(pBarChart.Meta.LoNum)) / XPlotWidth

			ReDim ZYFirst(pBarChart.BoxData.NumGrp1s)

			Dim YValue, PrevYValue As Double
			Dim Grp1, IstartX, ISymX, Offset, BarWidth, JGrp1, BarX2, BarX1, XCenter As Integer
			Dim iGrp1, ColorGrp1, IGrp2, ISymColor, YCumPos, YBarPos, JGrp2, ISymGroup As Integer
			Dim YBase, YTop, YStart, YCum, YPrevCum, YBar, YPrevBar As Integer
			Dim LabelNum, TopScaled, BottomScaled, PctTopScaled, PctBottomScaled As Double
			Dim SymX, SymY As Single
			Dim BorderDir, NumPoints, IConnect As Integer
			Dim ConnectPoints() As Point
			Dim IPoint, NumLinePoints As Integer
			Dim LinePoints() As Point
			Dim ILine As Integer

			' ZYFirst holds each bar's offset from the group-axis minimum, indexed so that
			' orientation and ReverseGroupAxisOrder set the direction. Example with 4 bars: in
			' orientation 0 with reversal, Grp1 1 stores into ZYFirst(4); orientation 1 reverses
			' when the flag is off.
			For Grp1 = 1 To pBarChart.BoxData.NumGrp1s
				Select Case pBarChart.PlotData.Orientation
					Case 0
						If pBarChart.ReverseGroupAxisOrder <> 0 Then
							VarGrp = pBarChart.BoxData.NumGrp1s - Grp1 + 1
						Else
							VarGrp = Grp1
						End If
					Case 1
						If pBarChart.ReverseGroupAxisOrder <> 0 Then
							VarGrp = Grp1
						Else
							VarGrp = pBarChart.BoxData.NumGrp1s - Grp1 + 1
						End If
				End Select
				ZYFirst(VarGrp) = pBarChart.Axis(pBarChart.Meta.LowGroup).Ref.RefValue(Grp1) - pBarChart.Axis(pBarChart.Meta.HighGroup).Ref.Minimum
			Next
			' Connect is zero-based, one row per bar and one column per subgroup; the single
			' subgroup makes it one column.
			ReDim Connect(pBarChart.BoxData.NumGrp1s - 1, pBarChart.BoxData.NumGrp2s - 1)

			' When rotated, heights and bar widths extend in the negative pixel direction.
			If pBarChart.Meta.Rotated Then
				iDirY2 = -1
			Else
				iDirY2 = 1
			End If

			iDirX1 = 1
			iDirY1 = 1
			iDirX2 = 1

			YValue = 0
			PrevYValue = 0
			CumValue = 0
			PrevCumValue = 0
			CumRaw = 0
			PrevCumRaw = 0
			LastMid = 0
			PrevCumPos = 0
			' Denom is the grand total left at the far end by RenderChart's cumulation. The loop
			' starts at the other end, so PrevCumValue and PrevCumPos always belong to the bar
			' with the next smaller partial sum. Any other sort order leaves the bounds at 0, and
			' the loop then runs once with JGrp1 = 0.
			Select Case pBarChart.SortOrder
				Case Enums._SortOrder.Ascending
					Denom = pBarChart.BoxData.Sum(1, 0)
					jStart = pBarChart.BoxData.NumGrp1s
					jEnd = 1
					jStep = -1
				Case Enums._SortOrder.Descending
					Denom = pBarChart.BoxData.Sum(pBarChart.BoxData.NumGrp1s, 0)
					jStart = 1
					jEnd = pBarChart.BoxData.NumGrp1s
					jStep = 1
			End Select
			' A zero total becomes 1, so the percent and Individual cumulative values stay finite.
			If Denom = 0 Then Denom = 1
			For JGrp1 = jStart To jEnd Step jStep
				' get x location of bar 
				If pBarChart.Meta.Rotated Then
					' Left edge of the bar slot: the value-axis location, moved by the bar's
					' offset in pixels, less half the slot width so the slot is centred. Rotated
					' charts move in the other direction.
					IstartX = CInt(pBarChart.Meta.AxisLoc(pBarChart.Meta.LoNum) - ZYFirst(JGrp1) * WidthX - GroupWidth / 2)
				Else
					IstartX = CInt(pBarChart.Meta.AxisLoc(pBarChart.Meta.LoNum) + ZYFirst(JGrp1) * WidthX - GroupWidth / 2)
				End If
				ISymX = CInt(IstartX + GroupWidth / 2)

				' Each subgroup takes its share of the slot, less GapSubgroup percent split over
				' both sides. Example: GroupWidth 96, one subgroup, GapSubgroup 10 gives Offset
				' CInt(4.8) = 5 px on each side.
				BarWidth = CInt(GroupWidth / pBarChart.BoxData.NumGrp2s)
				Offset = CInt(BarWidth * pBarChart.GapSubgroup / 100 / 2)
				BarWidth = SpecialFunctions.Add(BarWidth - Offset * 2, 1)

				' Only subgroup 1 is drawn; the Prev values carry the previous bar's height and
				' cumulative figures for stacking and labels.
				For IGrp2 = 1 To 1
					PrevYValue = YValue
					PrevCumValue = CumValue
					PrevCumRaw = CumRaw
					JGrp2 = pBarChart.BoxData.iGrp2(JGrp1)
					iGrp1 = pBarChart.BoxData.iGroup(JGrp1, 1)
					ISymColor = SpecialFunctions.CountCombinations(iGrp1, 100)
					ColorGrp1 = SpecialFunctions.CountCombinations(JGrp1, 100)
					ISymGroup = SpecialFunctions.CountCombinations(JGrp2, 100)
					' Rotated bars start at the far side of the slot, because BarX2 is reached by
					' moving back through BarWidth × iDirY2.
					If pBarChart.Meta.Rotated Then
						BarX1 = IstartX - Offset + GroupWidth
					Else
						BarX1 = IstartX + Offset
					End If
					' YValue is the bar height from the sorted BarS.Y; InRange reports whether it
					' falls within the value-axis minimum and maximum.
					YValue = pBarChart.BarS.Y(JGrp1)
					InRange = YValue >= pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Minimum And YValue <= pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Maximum
					Select Case pBarChart.AxisScale
						Case Enums._ParetoScale.Individual
							' Individual scaling places the running total proportionally on the
							' value axis, so the grand total reaches the axis maximum. Example:
							' Sum 15, Denom 17, axis 0 to 10 gives 15/17 × 10 = 8.82. Cumulative
							' scaling uses the raw running sum directly.
							CumValue = pBarChart.BoxData.Sum(JGrp1, 0) / Denom * (pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Maximum - pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Minimum) + pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Minimum
							CumRaw = pBarChart.BoxData.Sum(JGrp1, 0)
						Case Enums._ParetoScale.Cumulative
							CumValue = pBarChart.BoxData.Sum(JGrp1, 0)
							CumRaw = pBarChart.BoxData.Sum(JGrp1, 0)
							If pBarChart.BarS.Stack <> 0 Then
								' For stacked cumulative bars, the label range test uses the
								' running sum instead of the bar height.
								InRange = CumRaw >= pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Minimum And CumRaw <= pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Maximum
							End If
					End Select
					' CumInRange gates the percent label.
					CumInRange = CumValue >= pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Minimum And CumValue <= pBarChart.Axis(pBarChart.Meta.LoNum).Ref.Maximum
					BarX2 = BarX1 + BarWidth * iDirY2
					' Each pixel position is the LowGroup axis location minus (value − BarS.YMin)
					' × HeightY, with the sign set by iDirY2. YBase is therefore the axis location
					' itself, while YBarPos and YCumPos are the bar top and cumulative point.
					YTop = CInt(pBarChart.Meta.AxisLoc(pBarChart.Meta.LowGroup) - (pBarChart.BarS.YMax - pBarChart.BarS.YMin) * HeightY * iDirY2)
					YBase = CInt(pBarChart.Meta.AxisLoc(pBarChart.Meta.LowGroup) - (pBarChart.BarS.YMin - pBarChart.BarS.YMin) * HeightY * iDirY2)
					YBar = CInt(pBarChart.Meta.AxisLoc(pBarChart.Meta.LowGroup) - (YValue - pBarChart.BarS.YMin) * HeightY * iDirY2)
					YPrevBar = CInt(pBarChart.Meta.AxisLoc(pBarChart.Meta.LowGroup) - (PrevYValue - pBarChart.BarS.YMin) * HeightY * iDirY2)
					YCum = CInt(pBarChart.Meta.AxisLoc(pBarChart.Meta.LowGroup) - (CumValue - pBarChart.BarS.YMin) * HeightY * iDirY2)
					YPrevCum = CInt(pBarChart.Meta.AxisLoc(pBarChart.Meta.LowGroup) - (PrevCumValue - pBarChart.BarS.YMin) * HeightY * iDirY2)
					XCenter = CInt((BarX1 + BarX2) / 2)
					YBarPos = CInt(pBarChart.Meta.AxisLoc(pBarChart.Meta.LowGroup) - (YValue - pBarChart.BarS.YMin) * HeightY * iDirY2)
					YCumPos = CInt(pBarChart.Meta.AxisLoc(pBarChart.Meta.LowGroup) - (CumValue - pBarChart.BarS.YMin) * HeightY * iDirY2)

					' assign array of connections 
					With Connect(JGrp1 - 1, IGrp2 - 1)
						' Connect keeps the bar's centre X, its three colour indices, Y(3) for the
						' between-means connector (bar top, or the cumulative point when stacked
						' Cumulative) and Y(2) for the cumulative line.
						.Loaded = True
						ReDim .FillGrp(2)
						.FillGrp(0) = ISymColor
						.FillGrp(1) = ColorGrp1
						.FillGrp(2) = ISymGroup
						ReDim .Y(3)
						.X = XCenter
						If pBarChart.BarS.Stack = 0 Or pBarChart.AxisScale = Enums._ParetoScale.Individual Then
							.Y(3) = YBarPos
						Else
							.Y(3) = YCumPos
						End If

						.Y(2) = YCumPos
					End With
					YStart = YBase
					' ComputeBarPositions turns BarX1 to BarX2 into the drawn extent BarStart to
					' BarEnd and midpoint BarMid for this part's ObjOrder and PercentWidth.
					LegendDrawing.ComputeBarPositions(BarX1, BarX2, 0, pBarChart.NumObjects, pBarChart.ObjOrder(pPart), pBarChart.BarS.PercentWidth, 0, BarStart, BarEnd, BarMid)

					' Fill 
					If pPart = 11 AndAlso pBarChart.BarS.ShowFill <> 0 Then
						' Unstacked bars fill from the base to their height. In stacked Cumulative
						' mode, only the first bar walked (the last bar for Ascending, the first
						' for Descending) starts at the base. The others fill from the previous
						' cumulative position to their own, which builds a rising staircase.
						Select Case pBarChart.AxisScale
							Case Enums._ParetoScale.Individual
								AxisHelper.DrawFillGroupInRect(pBarChart.Meta.Rotated, ISymGroup, pBarChart.BarS.FillGroups, BarStart, BarEnd, YStart, YBarPos, pBarChart.Meta, pGraphics)
							Case Enums._ParetoScale.Cumulative
								If pBarChart.BarS.Stack = 0 Then
									AxisHelper.DrawFillGroupInRect(pBarChart.Meta.Rotated, ISymGroup, pBarChart.BarS.FillGroups, BarStart, BarEnd, YStart, YBarPos, pBarChart.Meta, pGraphics)
								Else
									Select Case pBarChart.SortOrder
										Case Enums._SortOrder.Ascending
											If JGrp1 = pBarChart.BoxData.NumGrp1s Then
												AxisHelper.DrawFillGroupInRect(pBarChart.Meta.Rotated, ISymGroup, pBarChart.BarS.FillGroups, BarStart, BarEnd, YStart, YBarPos, pBarChart.Meta, pGraphics)
											Else
												AxisHelper.DrawFillGroupInRect(pBarChart.Meta.Rotated, ISymGroup, pBarChart.BarS.FillGroups, BarStart, BarEnd, PrevCumPos, YCumPos, pBarChart.Meta, pGraphics)
											End If
										Case Enums._SortOrder.Descending
											If JGrp1 = 1 Then
												AxisHelper.DrawFillGroupInRect(pBarChart.Meta.Rotated, ISymGroup, pBarChart.BarS.FillGroups, BarStart, BarEnd, YStart, YBarPos, pBarChart.Meta, pGraphics)
											Else
												AxisHelper.DrawFillGroupInRect(pBarChart.Meta.Rotated, ISymGroup, pBarChart.BarS.FillGroups, BarStart, BarEnd, PrevCumPos, YCumPos, pBarChart.Meta, pGraphics)
											End If
									End Select
								End If
						End Select
					End If

					' Data labels 
					If pBarChart.DataLabel.Active = 1 AndAlso (InRange Or pBarChart.DataLabelPosition = 2) Then
						' Label text is BarS.Y(iGrp1) passed through the LoVert axis scale.
						' Automatic decimals come from the scaled BarS range; otherwise
						' NumCustomDecimals is used. Position 2 shows the label even when the bar
						' is out of range.
						With pBarChart.Axis(pBarChart.Meta.LoVert)
							TopScaled = PlotFormFactory.ScaleValue(pBarChart.BarS.YMax, .Scale, .LogBaseId)
							BottomScaled = PlotFormFactory.ScaleValue(pBarChart.BarS.YMin, .Scale, .LogBaseId)
							LabelNum = PlotFormFactory.ScaleValue(pBarChart.BarS.Y(iGrp1), .Scale, .LogBaseId)
						End With
						If pBarChart.DataLabelFormat.DecimalsAuto Then
							AxisHelper.SetAutoDecimals(BottomScaled, TopScaled, pBarChart.DataLabelFormat)
						Else
							pBarChart.DataLabelFormat.NumDecimals = pBarChart.DataLabelFormat.NumCustomDecimals
						End If
						pBarChart.DataLabelFormat.BuildFormatStrings()
						pBarChart.DataLabel.Text = ListSamples.FormatVariant(LabelNum, pBarChart.DataLabelFormat)
						' The label is placed against the same span the bar fills: base to height,
						' or previous to current running total for stacked Cumulative bars after
						' the first.
						Select Case pBarChart.AxisScale
							Case Enums._ParetoScale.Individual
								LabelValue = YValue
								LabelBase = pBarChart.BarS.YMin
							Case Enums._ParetoScale.Cumulative
								If pBarChart.BarS.Stack = 0 Then
									LabelValue = YValue
									LabelBase = pBarChart.BarS.YMin
								Else
									LabelValue = CumValue
									Select Case pBarChart.SortOrder
										Case Enums._SortOrder.Ascending
											If JGrp1 = pBarChart.BoxData.NumGrp1s Then
												LabelBase = pBarChart.BarS.YMin
											Else
												LabelBase = PrevCumValue
											End If
										Case Enums._SortOrder.Descending
											If JGrp1 = 1 Then
												LabelBase = pBarChart.BarS.YMin
											Else
												LabelBase = PrevCumValue
											End If
									End Select
								End If
						End Select
						AxisHelper.DrawDataLabel(pBarChart.Formtype, LabelValue, pBarChart.BarS.YMin, LabelBase, pBarChart.Meta.Rotated, pBarChart.DataLabel, CType(pBarChart.DataLabelPosition, Enums._LabelPosition), XCenter, pBarChart.Axis(pBarChart.Meta.LoVert), pBarChart.Axis(pBarChart.Meta.LoHort), pGraphics)
					End If

					' Percent labels 
					If pBarChart.DataLabelPct.Active = 1 Then
						' The percent is the running total over the grand total. Example: 15 / 17
						' = 0.882 before formatting. The scaled axis range is divided by Denom as
						' well, so automatic decimals match a fraction scale.
						If CumInRange Then
							With pBarChart.Axis(pBarChart.Meta.LoVert)
								PctTopScaled = PlotFormFactory.ScaleValue(pBarChart.BarS.YMax, .Scale, .LogBaseId)
								PctBottomScaled = PlotFormFactory.ScaleValue(pBarChart.BarS.YMin, .Scale, .LogBaseId)
							End With
							Select Case pBarChart.AxisScale
								Case Enums._ParetoScale.Individual
									PctValue = CumRaw / Denom
									PctTop = CumValue
									PctBase = pBarChart.BarS.YMin
								Case Enums._ParetoScale.Cumulative
									PctValue = CumValue / Denom
									If pBarChart.BarS.Stack = 0 Then
										PctTop = CumValue
										PctBase = pBarChart.BarS.YMin
									Else
										PctTop = CumValue
										PctBase = PrevCumValue
									End If
							End Select
							PctTopScaled /= Denom
							PctBottomScaled /= Denom
							If pBarChart.DataLabelFormatPct.DecimalsAuto Then
								AxisHelper.SetAutoDecimals(PctBottomScaled, PctTopScaled, pBarChart.DataLabelFormatPct)
							Else
								pBarChart.DataLabelFormatPct.NumDecimals = pBarChart.DataLabelFormatPct.NumCustomDecimals
							End If
							pBarChart.DataLabelFormatPct.BuildFormatStrings()
							pBarChart.DataLabelPct.Text = ListSamples.FormatVariant(PctValue, pBarChart.DataLabelFormatPct)
							AxisHelper.DrawDataLabel(pBarChart.Formtype, PctTop, pBarChart.BarS.YMin, PctBase, pBarChart.Meta.Rotated, pBarChart.DataLabelPct, Enums._LabelPosition.Outside, XCenter, pBarChart.Axis(pBarChart.Meta.LoVert), pBarChart.Axis(pBarChart.Meta.LoHort), pGraphics)
						End If
					End If

					' Symbols 
					If pPart = 14 AndAlso pBarChart.BarS.ShowSymbol <> 0 Then
						' Symbols sit at the bar's midpoint on its cumulative position, not at its
						' top.
						SymX = BarMid
						SymY = YCumPos
						AxisHelper.DrawSymbolGroup(ISymGroup, pBarChart.BarS.SymGroups, pBarChart.BarS.FillGroups, SymX, SymY, pBarChart.Meta, pGraphics)
					End If

					' Borders 
					If pPart = 12 AndAlso pBarChart.BarS.ShowBorder <> 0 Then
						' BorderDir is 2 or 3 depending on whether the bar top pixel lies past the
						' start pixel, and rotation flips the choice.
						If pBarChart.Meta.Rotated Then
							If YBarPos > YStart Then
								BorderDir = 2
							Else
								BorderDir = 3
							End If
						ElseIf YBarPos > YStart Then
							BorderDir = 3
						Else
							BorderDir = 2
						End If
						Select Case pBarChart.AxisScale
							Case Enums._ParetoScale.Individual
								AxisHelper.DrawFilledDirectionalLine(pBarChart.Meta.Rotated, ISymGroup, BarStart, BarEnd, YStart, YBarPos, BorderDir, pBarChart.BarS.Border.Line, pBarChart.BarS.FillGroups, pBarChart.Meta, pGraphics)
							Case Enums._ParetoScale.Cumulative
								If pBarChart.BarS.Stack = 0 Then
									AxisHelper.DrawFilledDirectionalLine(pBarChart.Meta.Rotated, ISymGroup, BarStart, BarEnd, YStart, YBarPos, BorderDir, pBarChart.BarS.Border.Line, pBarChart.BarS.FillGroups, pBarChart.Meta, pGraphics)
								Else
									Select Case pBarChart.SortOrder
										Case Enums._SortOrder.Ascending
											If JGrp1 = pBarChart.BoxData.NumGrp1s Then
												AxisHelper.DrawFilledDirectionalLine(pBarChart.Meta.Rotated, ISymGroup, BarStart, BarEnd, YStart, YBarPos, BorderDir, pBarChart.BarS.Border.Line, pBarChart.BarS.FillGroups, pBarChart.Meta, pGraphics)
											Else
												' Stacked Cumulative bars after the first are
												' outlined as the region between the previous and
												' current cumulative positions, matching their fill.
												AxisHelper.DrawBoundedRegion(pBarChart.Meta.Rotated, ISymGroup, pBarChart.BarS.Border.Line, BarStart, BarEnd, PrevCumPos, YCumPos, pBarChart.Meta, pGraphics)
											End If
										Case Enums._SortOrder.Descending
											If JGrp1 = 1 Then
												AxisHelper.DrawFilledDirectionalLine(pBarChart.Meta.Rotated, ISymGroup, BarStart, BarEnd, YStart, YBarPos, BorderDir, pBarChart.BarS.Border.Line, pBarChart.BarS.FillGroups, pBarChart.Meta, pGraphics)
											Else
												AxisHelper.DrawBoundedRegion(pBarChart.Meta.Rotated, ISymGroup, pBarChart.BarS.Border.Line, BarStart, BarEnd, PrevCumPos, YCumPos, pBarChart.Meta, pGraphics)
											End If
									End Select
								End If
						End Select
					End If
					' PrevCumPos carries this bar's cumulative pixel to the next bar for stacking.
					LastMid = BarMid
					PrevCumPos = YCumPos
				Next
			Next

			' Connect between means 
			If pPart = 10 AndAlso pBarChart.BarS.ShowConnectBetweenMeans <> 0 Then
				' One connector is drawn per subgroup through the loaded bar tops. NumPoints
				' counts the last used index, so at least two points are needed before anything is
				' drawn. The symbol group is 1 for single-factor charts; otherwise it comes from
				' the last loaded bar.
				For IConnect = 1 To pBarChart.BoxData.NumGrp2s
					ReDim ConnectPoints(pBarChart.BoxData.NumGrp1s - 1)
					NumPoints = -1
					For IPoint = 1 To pBarChart.BoxData.NumGrp1s
						With Connect(IPoint - 1, IConnect - 1)
							If .Loaded Then
								If pBarChart.NumFactors = 1 Then
									ISymGrp = 1
								Else
									ISymGrp = .FillGrp(2)
								End If
								NumPoints += 1
								ChartRenderer2.SetPoint(ConnectPoints(NumPoints), pBarChart.Meta.Rotated, .X, .Y(3), ConnectMinMax)
							End If
						End With
					Next
					If NumPoints > 0 Then
						ReDim Preserve ConnectPoints(NumPoints)
						AxisHelper.DrawSymbolSeries(0, ISymGrp, pBarChart.BarS.ConnectBetweenMeans.Line, pBarChart.BarS.FillGroups, NumPoints, ConnectPoints, ConnectMinMax, pBarChart.Meta, pGraphics)
					End If
				Next
			End If

			' Cumulative line 
			If pPart = 13 AndAlso pBarChart.BarS.ShowLine <> 0 Then
				' The cumulative line joins the Y(2) points of loaded bars in bar-index order and,
				' as above, needs at least two points.
				ReDim LinePoints(pBarChart.BoxData.NumGrp1s - 1)
				NumLinePoints = -1
				For ILine = 1 To pBarChart.BoxData.NumGrp1s
					With Connect(ILine - 1, 0)
						If .Loaded Then
							NumLinePoints += 1
							ChartRenderer2.SetPoint(LinePoints(NumLinePoints), pBarChart.Meta.Rotated, .X, .Y(2), LineMinMax)
						End If
					End With
				Next
				If NumLinePoints > 0 Then
					ReDim Preserve LinePoints(NumLinePoints)
					AxisHelper.DrawPointSeries(0, AxisHelper.GetLineFormat(pBarChart.CumLine.Line), NumLinePoints, LinePoints, LineMinMax, pBarChart.Meta, pGraphics)
				End If
			End If
		End Sub

		''' <summary>
		''' Resets a bar style to its defaults: inactive, full width, drawn as bars, with border,
		''' fill, symbol and line shown and no stacking. It also sets a black border and blue line,
		''' yellow multi-source group fills, and red group symbols.
		''' </summary>
		Public Sub ResetBarDefaults(ByVal pFormType As Integer, ByRef pBar As LegendDrawing.BarStructure)
			With pBar
				.Active = 0
				.PercentWidth = 100
				.BarOrDot = Enums._BarOrDot.Bar

				.ShowBorder = 1
				.ShowFill = 1
				.ShowBorder = 1
				.ShowSymbol = 1
				.ShowLine = 1
				.Stack = 0
				' Border line 
				AxisHelper.InitLineStyle(Enums._LineDirection.Vertical, Color.Black, .Border)
				' Bar line 
				AxisHelper.InitLineStyle(Enums._LineDirection.Vertical, Color.Blue, .Line)

				' Fill colors 
				If pFormType = 1 Then
					.FillGroups.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, Color.Yellow, 0)
				Else
					.FillGroups.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, Color.Yellow, 0)
				End If

				' symbol colors 
				.SymGroups.Configure(0, Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 0, Color.Red, 100, 0, 140, 80)

			End With
		End Sub

		''' <summary>
		''' Rescales values to an autoscaled axis. A copy of VAxis is scaled over XMin to XMax, and
		''' every plotted value with Y &gt;= 0 and its group's sum are multiplied by the ratio of
		''' that axis's Maximum to its DataMaxNice. YTotal is replaced by the new sums, YMax is
		''' scaled, and XMax is recomputed for the chosen Pareto scale.
		''' </summary>
		Private Sub AxisWindowAutoscaleMinMax(ByVal IDimGroups As Integer, ByVal IDimGrp1s As Integer, ByRef XMin As Double, ByRef XMax As Double, ByRef YMax As Double, ByRef YTotal(,) As Double, ByRef VAxis As LegendStructures.AxisParmsType, ByRef GPlotArray() As LegendStructures.PlotArrayType, ByVal Stack As Integer, ByVal AxisScale As Enums._ParetoScale)

			Dim T(,) As Double
			Dim v As LegendStructures.AxisParmsType
			Dim YMm, YTh, LimitedScale As Double
			Dim IDimGrp2s As Integer

			' Scaling is done on the clone so that VAxis itself is not changed here; the caller's
			' axis is scaled later in RenderChart.
			v = VAxis.Clone
			v.Ref.DataMax = XMax
			v.Ref.DataMin = XMin

			PlotFormFactory.ApplyAxisScale(v, v, XMin, XMax, False)
			PlotRenderer3.ComputeAxisRange(v)

			YMm = v.Ref.Maximum
			YTh = v.Ref.DataMaxNice

			' Example: Maximum 20 and DataMaxNice 25 give a ratio of 0.8, so a bar of 10 becomes
			' 8.
			LimitedScale = YMm / YTh
			ReDim T(IDimGrp1s, 0)
			' T only receives entries for groups reached through a plotted point with Y >= 0; all
			' other entries of the new sums stay 0.
			For IDimGrp2s = 1 To IDimGroups
				With GPlotArray(IDimGrp2s)
					If .Y >= 0 Then
						.Y = .Y * LimitedScale
						T(.Grp1, 0) = YTotal(.Grp1, 0) * LimitedScale
					End If
				End With
			Next
			YTotal = T
			YMax = YMax * LimitedScale
			Select Case AxisScale
				Case Enums._ParetoScale.Individual
					XMax = YMax
				Case Enums._ParetoScale.Cumulative
					' The Cumulative top uses the same end-sum combination as RenderChart, applied
					' to the rescaled sums.
					XMax = SpecialFunctions.Add(YTotal(IDimGrp1s, 0), YTotal(1, 0))
			End Select
		End Sub

		''' <summary>
		''' Fills d.BarS for DrawParetoBars. It copies point and group counts, takes the value range
		''' from the LoNum axis and the group range from the LowGroup axis, and stores bar heights
		''' in data units, sorted by SortOrder.
		''' </summary>
		Private Sub PrepareBarValues(ByRef d As BarChartRenderer.BarChartStructure, ByVal e() As LegendStructures.PlotArrayType)
			d.BarS.N = d.PlotData.PointCount
			d.BarS.NumGroups = d.PlotData.NumGroups
			d.BarS.YMin = d.Axis(d.Meta.LoNum).Ref.Minimum

			d.BarS.YMax = d.Axis(d.Meta.LoNum).Ref.Maximum

			d.BarS.XMin = d.Axis(d.Meta.LowGroup).Ref.Minimum

			d.BarS.XMax = d.Axis(d.Meta.LowGroup).Ref.Maximum
			d.BarS.NumGroupsActive = d.BarS.NumGroups

			Dim iDimActive() As Integer
			' Heights are unscaled from the LoNum axis scale back to data values before sorting;
			' e(k) is read for k from 1 to PointCount.
			Dim YOldActive(d.PlotData.PointCount) As Double
			ReDim iDimActive(d.PlotData.PointCount)
			Dim IRow, JGrp2 As Integer

			For IRow = 1 To d.PlotData.PointCount
				YOldActive(IRow) = PlotFormFactory.UnscaleValue(e(IRow).Y, d.Axis(d.Meta.LoNum).Scale, d.Axis(d.Meta.LoNum).LogBaseId)
			Next
			' iDimActive receives the row order from ArgSortDoubles. Ascending copies it as is,
			' and Descending reads it backwards so the biggest height comes first.
			ArraySorter.ArgSortDoubles(d.PlotData.PointCount, YOldActive, iDimActive)

			ReDim d.BarS.Y(d.BarS.N)
			' Example: with unscaled heights 10, 2, 5 in smallest-first order from ArgSortDoubles,
			' Ascending gives 2, 5, 10 and Descending gives 10, 5, 2.
			If d.SortOrder = Enums._SortOrder.Ascending Then
				For IRow = 1 To d.PlotData.PointCount
					d.BarS.Y(IRow) = YOldActive(iDimActive(IRow))
				Next IRow
			Else
				IRow = 0
				' biggest height first 
				For JGrp2 = d.PlotData.PointCount To 1 Step -1
					IRow += 1
					d.BarS.Y(IRow) = YOldActive(iDimActive(JGrp2))
				Next
			End If
		End Sub

	End Module
End Namespace
