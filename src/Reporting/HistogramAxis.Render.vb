Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace Reporting
Partial Module HistogramAxis
#Region " Histogram"

	''' <summary>Histogram's Main Entry</summary>
	Public Sub Render(ByRef SC As ScatterPlotInType, ByRef Histo As HistogramType, ByRef W As System.ComponentModel.BackgroundWorker)
		Dim Densities As DensityTraceType
		Dim TempU() As Double
		Dim IsGood As Boolean
		Dim TempV As Double
		Dim MaxY As Double
		Dim i As Integer

		Histo.PlotSubType = SC.ScatterParms.PlotSubType
		AssignNonEmptyText(Histo.PlotSubType, SC.ScatterParms.XGridValues, Histo.GridLine1(0).Txt)
		' Subtype 1 also turns on the first grid line.
		If Histo.PlotSubType = 1 Then Histo.GridLine1(0).Active = 1

		Histo.Meta.InitializeAxes(Histo.PlotDataSet.Orientation)

		'Set the properties so that the file name
		'field is defined and make sure that it is not an empty string
		Histo.PlotDataSet.AllocateArrays()
		' A nonzero result means the name is empty, so a metafile name is chosen before it is
		' copied into Histo.
		If PathHelper.IsEmptyName(SC.ScatterParms.MetaFileName) <> 0 Then
			PathHelper.PickMetaFileName(SC.ScatterParms.MetaFileName)
		End If
		Histo.MFName = SC.ScatterParms.MetaFileName

		'The flag is used to leave because some of the
		' scales are no longer adequate.
		Dim ScalesChanged As Boolean
		ScalesChanged = False

		Using MF As Metafile = PlotFormFactory.CreateMetafile(Histo.MFName)
			' Without a metafile there is nothing to draw on, so leave before any scaling work.
			If IsNothing(MF) Then Exit Sub

			Using G As Graphics = Graphics.FromImage(MF)
				G.SmoothingMode = SmoothingMode.AntiAlias
				G.TextRenderingHint = GlobalSettings.ResultPrecision
				ParseBinLimits(Histo.HistoParameters)

				Dim r As Integer
				Dim i2 As Integer
				Dim AxisScale As Integer
				Dim PlotMin As Double
				Dim PlotMax As Double
				Dim xmin As Double
				Dim XMax As Double
				Dim X() As Double
				Dim I_sort() As Integer
				Dim Sort2() As Integer
				Dim GrArray() As Integer
				Dim MinInY As Double
				Dim DoDraw As Boolean
				Dim iLabel As Integer

				' Everything from label setup to y scaling is redone on the second pass, so any
				' step added here must give the same result when run twice.
				Do 'Go back here when scales change.
					AxisHelper.ApplyAxisLabels(Histo.Axis, SC.ScatterParms.Labels)
					PlotFormFactory.SyncOppositeAxes(Histo.Axis(2), Histo.Axis(0))
					PlotFormFactory.SyncOppositeAxes(Histo.Axis(3), Histo.Axis(1))
					ApplyAxisParameters(2, Histo.Axis(2))
					ApplyAxisParameters(3, Histo.Axis(3))

					AxisScaling.LoadAxisParams(0, Histo.Axis(0))
					AxisScaling.LoadAxisParams(1, Histo.Axis(1))

					'Set which graph the window represents
					Histo.PlotDataSet.NumGroups = SC.ScatterParms.NumGroups
					' Get the properties and data that are needed to find the arrangement
					'-----------------------------------------------------------------------------
					r = 0
					AxisScale = Histo.Axis(2).Scale
					PlotMin = Histo.Axis(3).Ref.MinPlot
					PlotMax = Histo.Axis(3).Ref.MaxPlot
					' These start at the far ends of the Double range so the first kept value
					' replaces both.
					xmin = 1.0E+308
					XMax = -1.0E+308
					' The arrays are used from index 1 to r; index 0 is unused.
					ReDim X(SC.ScatterParms.NumRows)
					ReDim I_sort(SC.ScatterParms.NumRows)
					ReDim Sort2(SC.ScatterParms.NumRows)
					ReDim GrArray(SC.ScatterParms.NumRows)

					For i = 1 To SC.ScatterParms.NumRows
						' Values are checked against the scale of axis 2 and the plot limits of
						' axis 3.
						PlotRenderer3.ValidateBoundedValue(SC.XYData(i).X, AxisScale, PlotMin, PlotMax, TempV, IsGood)
						' RapidCheck
						If Histo.HistoParameters.BinIntMin <> -1.7E+308 Then
							If TempV < Histo.HistoParameters.BinIntMin Then
								IsGood = False
							End If
						End If
						If Histo.HistoParameters.BinNumMin <> -1.7E+308 Then
							If TempV < Histo.HistoParameters.BinNumMin Then
								IsGood = False
							End If
						End If
						If Histo.HistoParameters.BinNumMax <> -1.7E+308 Then
							If TempV > Histo.HistoParameters.BinNumMax Then
								IsGood = False
							End If
						End If

						If IsGood = True Then
							'It is a good value
							r = r + 1
							X(r) = TempV
							GrArray(r) = SC.XYData(i).Group
							' Min-Max defaults
							If TempV > XMax Then XMax = TempV
							If TempV < xmin Then xmin = TempV
						End If
					Next i
					' With no values kept there is nothing to bin. The metafile has already been
					' created but is left empty.
					If r = 0 Then Exit Sub
					Histo.HistoParameters.NumUniques = 0
					ChartHelpers.ExtractDistinctValues(r, X, Histo.HistoParameters.NumUniques, TempU)
					' U is replaced only when the distinct count is within MaxUniques. Otherwise
					' it keeps its earlier contents.
					If Histo.HistoParameters.NumUniques <= Histo.HistoParameters.MaxUniques Then
						' Allocate memory
						ReDim Histo.HistoParameters.U(Histo.HistoParameters.NumUniques)
						For i = 1 To Histo.HistoParameters.NumUniques
							Histo.HistoParameters.U(i) = TempU(i)
						Next i
					End If
					' Both x axes get the same data range so the top and bottom scales match.
					Histo.Axis(2).Ref.DataMax = XMax
					Histo.Axis(2).Ref.DataMin = xmin
					Histo.Axis(3).Ref.DataMax = XMax
					Histo.Axis(3).Ref.DataMin = xmin

					' Record the axis 2 scale as the x scale type of the data set.
					Histo.PlotDataSet.LogScale(Histo.PlotDataSet.IndexX) = Histo.Axis(2).Scale
					PlotFormFactory.ApplyAxisScale(Histo.Axis(2), Histo.Axis(3), xmin, XMax, False)

					ScaleHistogramAxes(r, Histo.HistoParameters, Histo.Axis(2), Histo.Axis(3))

					PlotRenderer3.ComputeAxisRange(Histo.Axis(2))
					PlotRenderer3.ComputeAxisRange(Histo.Axis(3))

					' Setup some Meta info that is needed by the histograms
					Histo.Meta.Max(Histo.Meta.XAxisIndex) = Histo.Axis(2).Ref.Maximum
					Histo.Meta.Min(Histo.Meta.XAxisIndex) = Histo.Axis(2).Ref.Minimum

					'Order the data, and what is left
					' is a vector of the data in order and a corresponding group array.
					ArraySorter.ArgSortDoubles(r, X, I_sort)
					For i2 = 1 To r
						' Sort2(k) is the group of the k-th value in order.
						Sort2(i2) = GrArray(I_sort(i2))
					Next i2
					' N is the number of values that passed the filters, not NumRows.
					Histo.HistoParameters.N = r
					Histo.HistoParameters.NumGroups = SC.ScatterParms.NumGroups
					' The x axis pixel ends are handed to the binning step.
					Histo.HistoParameters.Bound1 = Histo.Meta.AxisLoc(0)
					Histo.HistoParameters.Bound2 = Histo.Meta.AxisLoc(1)

					ComputeHistogram(Histo.HistoParameters, X, I_sort, Sort2)

					' The density trace is computed inside the loop because its peak feeds MaxY
					' below. It is drawn later, in case 11.
					If Histo.DTraceLine.ActiveFill + Histo.DTraceLine.ActiveLine > 0 Then 'CASE 11
						Densities.DensityPercent = Histo.DTracePcntData
						Densities.NumDensities = Histo.DTraceNumCalcs
						Densities.Wide = Histo.HistoParameters.BinWidth
						Densities.XMin = Histo.Axis(3).Ref.Minimum
						Densities.XMax = Histo.Axis(3).Ref.Maximum
						'Allocate memory
						ReDim Densities.XY(0, 0)

						ComputeDensityTrace(Histo.HistoParameters, X, I_sort, Sort2, Densities)
					Else
						'Allocate memory
						ReDim Densities.XY(0, 0)
					End If

					'Assure that the plot max is not greater than
					' those that are found in drawing the lines.
					If Histo.Axis(2).Ref.MaxPlot <> -1.7E+308 Then
						' Clip the top edge of the last bin to the x plot maximum so the last bar
						' does not pass the axis end.
						If Histo.Axis(2).Ref.MaxPlot < Histo.HistoParameters.Bins(0, Histo.HistoParameters.NumBins).Upper Then
							Histo.HistoParameters.Bins(0, Histo.HistoParameters.NumBins).Upper = Histo.Axis(2).Ref.MaxPlot
						End If
					End If

					MinInY = 0
					Select Case Histo.HistoParameters.CumulativeScale

						Case 0 'case of NOT reverse cumulative
							If Histo.Normal.ActiveLine + Histo.Normal.ActiveFill > 0 Then 'CASE 13
								' The y range must fit the bars plus the normal curve. For
								' example, MaxCount 40 and MaxNormal 12 give MaxY 52.
								MaxY = SpecialFunctions.Add(Histo.HistoParameters.MaxCount, Histo.HistoParameters.MaxNormal)
							Else
								MaxY = Histo.HistoParameters.MaxCount
							End If
							If Histo.DTraceLine.ActiveLine + Histo.DTraceLine.ActiveFill <> 0 Then 'CASE 11
								' The density peak is added on top, so the y axis also leaves room
								' for the trace.
								MaxY = SpecialFunctions.Add(MaxY, Densities.MaxDensity)
							End If

						Case 1 'case of reverse cumulative
							If Histo.Normal.ActiveLine + Histo.Normal.ActiveFill > 0 Then 'CASE 13
								MaxY = SpecialFunctions.Add(Histo.HistoParameters.MaxCount, Histo.HistoParameters.MaxNormal)
							Else
								MaxY = Histo.HistoParameters.MaxCount
							End If
							If Histo.DTraceLine.ActiveLine + Histo.DTraceLine.ActiveFill <> 0 Then 'CASE 11
								MaxY = SpecialFunctions.Add(MaxY, Densities.MaxDensity)
							End If
					End Select
					Histo.Axis(0).Ref.DataMax = MaxY
					Histo.Axis(0).Ref.DataMin = MinInY
					Histo.Axis(1).Ref.DataMax = MaxY
					Histo.Axis(1).Ref.DataMin = MinInY
					Histo.PlotDataSet.LogScale(Histo.PlotDataSet.IndexY) = Histo.Axis(0).Scale
					PlotFormFactory.ApplyAxisScale(Histo.Axis(0), Histo.Axis(1), MinInY, MaxY, False)
					PlotRenderer3.ComputeAxisRange(Histo.Axis(0))
					PlotRenderer3.ComputeAxisRange(Histo.Axis(1))

					' The scan runs at most twice. After the second pass, leave whatever the y
					' range came out as, even if it still falls short of MaxY.
					If (ScalesChanged = True) Then Exit Do ' to not go in an infinite loop

					' If the computed y maximum is below MaxY, a held maximum is cutting off the
					' tallest bar or curve. For example, a hold at 50 with MaxY at 63 clears both
					' holds and repeats the whole scan.
					If Not (Histo.Axis(0).Ref.Maximum < MaxY) Then
						'The scales are kept the same so leave the loop
						Exit Do

					Else
						' Turn off the max-hold;
						Histo.Axis(0).Ref.MaxHold = ""
						Histo.Axis(1).Ref.MaxHold = ""
						ScalesChanged = True
					End If
				Loop

				' Meta gets the y range only after the loop, so it reflects the final pass.
				Histo.Meta.Max(Histo.Meta.YAxisIndex) = Histo.Axis(0).Ref.Maximum
				Histo.Meta.Min(Histo.Meta.YAxisIndex) = Histo.Axis(0).Ref.Minimum

				' What is the user doing
				If W.CancellationPending Then
					Exit Sub
				End If
				SyncAxisVisibility(Histo)

				' r here is the count kept by the last pass of the loop.
				Histo.PlotDataSet.PointCount = r

				' Load up the Labels that are used for the y-axis on the histograms.
				Select Case Histo.HistoParameters.CumulativeScale
					Case 0
						Select Case Histo.HistoParameters.HistoScale
							Case 0 'Frequency
								' The y label is set before the template filling below, so labels
								' that refer to it pick up the new text.
								SC.ScatterParms.Labels.LabelY = StringTable.ReadString(568275)
							Case 1 ' Percentage
								SC.ScatterParms.Labels.LabelY = StringTable.ReadString(568294)
							Case 2 ' Proportion since scale = 2
								SC.ScatterParms.Labels.LabelY = StringTable.ReadString(568353)
						End Select
					Case 1
						Select Case Histo.HistoParameters.HistoScale
							Case 0 'Frequency
								SC.ScatterParms.Labels.LabelY = StringTable.ReadString(568406)
							Case 1 ' Percentage
								SC.ScatterParms.Labels.LabelY = StringTable.ReadString(568447)
							Case 2 ' Proportion since scale = 2
								SC.ScatterParms.Labels.LabelY = StringTable.ReadString(568528)
						End Select
				End Select

				' These texts are restored after drawing. Any text added to this list must also be
				' added to the restore list at the end.
				PlotRenderer3.FillTemplateText(Histo.Axis(2).Label, SC.ScatterParms)
				PlotRenderer3.FillTemplateText(Histo.Axis(3).Label, SC.ScatterParms)
				PlotRenderer3.FillTemplateText(Histo.Axis(0).Label, SC.ScatterParms)
				PlotRenderer3.FillTemplateText(Histo.Axis(1).Label, SC.ScatterParms)

				PlotRenderer3.FillTemplateText(Histo.Labs.Title1(2), SC.ScatterParms)
				PlotRenderer3.FillTemplateText(Histo.Labs.Title2(2), SC.ScatterParms)

				PlotRenderer3.FillTemplateText(Histo.Labs.Title1(3), SC.ScatterParms)
				PlotRenderer3.FillTemplateText(Histo.Labs.Title2(3), SC.ScatterParms)

				PlotRenderer3.FillTemplateText(Histo.Labs.Title1(0), SC.ScatterParms)
				PlotRenderer3.FillTemplateText(Histo.Labs.Title2(0), SC.ScatterParms)

				PlotRenderer3.FillTemplateText(Histo.Labs.Title1(1), SC.ScatterParms)
				PlotRenderer3.FillTemplateText(Histo.Labs.Title2(1), SC.ScatterParms)

				For iLabel = 1 To Histo.Labs.NumComments
					PlotRenderer3.FillTemplateText(Histo.Labs.Comments(iLabel), SC.ScatterParms)
				Next iLabel

				PlotRenderer3.FillTemplateText(Histo.Legend.Label, SC.ScatterParms)
				PlotRenderer3.FillTemplateText(Histo.Legend.Label2, SC.ScatterParms)

				If W.CancellationPending Then
					GoTo RestoreLabels
				End If

				ForestPlotRenderer.MeasureAxisLabels(Histo.Axis(0), G, 0.0#)
				ForestPlotRenderer.MeasureAxisLabels(Histo.Axis(1), G, 0.0#)

				'Meta and HP
				LayoutAxisLabels(Histo.Axis(3), Histo.HistoParameters, G)
				'Meta and HP
				LayoutAxisLabels(Histo.Axis(2), Histo.HistoParameters, G)

				PlotFormFactory.BuildExtraLines(Histo.NumExtraLines, Histo.ExtraLines, Histo.ExtraLineAddEnds, Histo.GridLine1(0), Histo.GridLine2(0), Histo.GridLine1(1), Histo.GridLine2(1))

				LegendLayout.UpdateLegendVisibility(Histo.PlotDataSet.NumGroups, Histo.Legend)
				LegendLayout.LayoutLegendTitles(1, Histo.Legend, G)
				DrawLegendEntries(1, Histo, G)
				' Need more space for the bar amounts.
				ReDim Histo.Legend.Entry(Histo.Legend.NumEntries + 10)
				' Get the legends set up
				DrawLegendEntries(2, Histo, G)
				LegendLayout.FitLegendLayout(Histo.PlotDataSet.DataWidth, Histo.PlotDataSet.DataHeight, Histo.Legend)

				If W.CancellationPending Then
					GoTo RestoreLabels
				End If

				LayoutPlotArea(Histo, G)

				If Histo.PlotDataSet.ShowBackgroundFill Then
					' The background covers the whole metafile area and is painted before the
					' interior and the axes.
					AxisHelper.FillRectangle(Histo.PlotDataSet.BackgroundTransparency, Histo.PlotDataSet.BackgroundFill, 0, Histo.Meta.RightEdge, 0, Histo.Meta.Bottom, G)
				End If

				If Histo.PlotDataSet.ShowBackgroundFrame Then AxisHelper.DrawBoxOutline(Histo.PlotDataSet.BackgroundFrame, 0, Histo.Meta.RightEdge, 0, Histo.Meta.Bottom, G)

				Dim Tx1, Tx2, Ty1, Ty2 As Integer
				' The interior rectangle reaches past the axis lines by the iExtend amounts on
				' each side.
				Tx1 = Histo.Meta.AxisLoc(0) - Histo.Meta.iExtend(0)
				Ty1 = Histo.Meta.AxisLoc(1) + Histo.Meta.iExtend(1)
				Tx2 = Histo.Meta.AxisLoc(2) - Histo.Meta.iExtend(3)
				Ty2 = Histo.Meta.AxisLoc(3) + Histo.Meta.iExtend(2)
				If Histo.PlotDataSet.ShowInteriorFill Then
					AxisHelper.FillRectangle(Histo.PlotDataSet.InteriorTransparency, Histo.PlotDataSet.InteriorFill, Tx1, Ty1, Tx2, Ty2, G)
				End If

				'Get the slope and intercepts that are needed to convert
				' from world units to physical units. They are
				' also transfered to the axis.
				ChartRenderer2.ComputeSlopeIntercept(Histo.Meta.Min(Histo.Meta.YAxisIndex), Histo.Meta.Max(Histo.Meta.YAxisIndex), Histo.Meta.AxisLoc(3), Histo.Meta.AxisLoc(2), Histo.Meta.Intercept(Histo.Meta.YAxisIndex), Histo.Meta.Slope(Histo.Meta.YAxisIndex))
				ChartRenderer2.ComputeSlopeIntercept(Histo.Meta.Min(Histo.Meta.XAxisIndex), Histo.Meta.Max(Histo.Meta.XAxisIndex), Histo.Meta.AxisLoc(0), Histo.Meta.AxisLoc(1), Histo.Meta.Intercept(Histo.Meta.XAxisIndex), Histo.Meta.Slope(Histo.Meta.XAxisIndex))

				' The two x axes share one mapping and the two y axes share another. Changing
				' either pair's slope alone would misalign opposite ticks.
				Histo.Axis(3).Intercept = Histo.Meta.Intercept(Histo.Meta.XAxisIndex)
				Histo.Axis(3).Slope = Histo.Meta.Slope(Histo.Meta.XAxisIndex)
				Histo.Axis(2).Intercept = Histo.Meta.Intercept(Histo.Meta.XAxisIndex)
				Histo.Axis(2).Slope = Histo.Meta.Slope(Histo.Meta.XAxisIndex)
				Histo.Axis(0).Intercept = Histo.Meta.Intercept(Histo.Meta.YAxisIndex)
				Histo.Axis(0).Slope = Histo.Meta.Slope(Histo.Meta.YAxisIndex)
				Histo.Axis(1).Intercept = Histo.Meta.Intercept(Histo.Meta.YAxisIndex)
				Histo.Axis(1).Slope = Histo.Meta.Slope(Histo.Meta.YAxisIndex)

				If W.CancellationPending Then
					GoTo RestoreLabels
				End If

				AxisHelper.DrawAxisElement(-1, Histo.Axis(0), Histo.Meta, G)
				AxisHelper.DrawAxisElement(-1, Histo.Axis(1), Histo.Meta, G)
				AxisHelper.DrawAxisElement(-1, Histo.Axis(2), Histo.Meta, G)
				AxisHelper.DrawAxisElement(-1, Histo.Axis(3), Histo.Meta, G)

				'==================================================
				' Now, draw the data and the lines on the graph
				'--------------------------------------------------

				'go thru the order of the lines and draw them
				For i = 0 To Histo.NumOrder
					' Cancellation is checked before each element, so a cancelled render leaves a
					' partly drawn metafile, which the Using blocks still dispose of.
					If W.CancellationPending Then
						GoTo RestoreLabels
					End If
					' look for an active line
					Select Case Histo.Order(i)
						Case 18
							' Legend stuff
							If Histo.Legend.ShowLegend Then
								DrawLegend(Histo, G)
							End If
						Case 17
							DoDraw = False
							'only if any of the box lines are active then put them on
							If Histo.BorderDotHort.Active + Histo.BorderBoxHort.Active <> 0 Then DoDraw = True
							If DoDraw Then DrawHistogramBorders(Histo, SC.XYData, G)
						Case 5
							'find out which one we want; these are done in series
							If Histo.Axis(2).Ref.Active Then
								ChartRenderer2.DrawAxisLabels(Histo.Axis(2), G, False)

							End If
							If Histo.Axis(3).Ref.Active Then
								ChartRenderer2.DrawAxisLabels(Histo.Axis(3), G, False)

							End If
						Case 4
							'Drop line stuff.
							If Histo.Axis(2).Line.Active = 1 Then
								'we want the top axis ones
								AxisHelper.DrawAxisElement(4, Histo.Axis(2), Histo.Meta, G)

							End If
							If Histo.Axis(3).Line.Active = 1 Then
								'we want the bottom axis ones
								AxisHelper.DrawAxisElement(4, Histo.Axis(3), Histo.Meta, G)

							End If
						Case 6
							'do axis ticks; either just the main ticks or
							' both main and the mini-ticks
							DoDraw = False
							If Histo.Axis(2).TickMajor.Active Then DoDraw = True
							If Histo.Axis(2).TickMinor.Active Then DoDraw = True
							If DoDraw Then AxisHelper.DrawAxisElement(6, Histo.Axis(2), Histo.Meta, G)

							DoDraw = False
							If Histo.Axis(3).TickMajor.Active Then DoDraw = True
							If Histo.Axis(3).TickMinor.Active Then DoDraw = True
							If DoDraw Then AxisHelper.DrawAxisElement(6, Histo.Axis(3), Histo.Meta, G)

						Case 2
							'do axis grids; either just the main grids or
							' both main and the mini-grids
							DoDraw = False
							If Histo.Axis(2).GridMajor.Active Then DoDraw = True
							If Histo.Axis(2).GridMinor.Active Then DoDraw = True
							If DoDraw Then AxisHelper.DrawAxisElement(2, Histo.Axis(2), Histo.Meta, G)

							' The axis 3 grid is drawn only when axis 2 has no active grid.
							If Not DoDraw Then
								If Histo.Axis(3).GridMajor.Active Then DoDraw = True
								If Histo.Axis(3).GridMinor.Active Then DoDraw = True
								If DoDraw Then AxisHelper.DrawAxisElement(2, Histo.Axis(3), Histo.Meta, G)
							End If

							AxisHelper.DrawExtraLines(3, Histo.Meta, Histo.NumExtraLines, Histo.ExtraLines, Histo.ExtraLineAddEnds, Histo.Axis(0), Histo.Axis(2), G)

						Case 8 'Find the remaining axis lines and draw them
							'find out which one we want; these are done in series
							If Histo.Axis(0).Ref.Active Then
								ChartRenderer2.DrawAxisLabels(Histo.Axis(0), G, False)

							End If
							If Histo.Axis(1).Ref.Active Then
								ChartRenderer2.DrawAxisLabels(Histo.Axis(1), G, False)

							End If
						Case 7
							'Drop line stuff.
							If Histo.Axis(0).Line.Active = 1 Then
								AxisHelper.DrawAxisElement(7, Histo.Axis(0), Histo.Meta, G)

							End If
							If Histo.Axis(1).Line.Active = 1 Then
								AxisHelper.DrawAxisElement(7, Histo.Axis(1), Histo.Meta, G)

							End If
						Case 9
							'do axis ticks; either just the main ticks or
							' both main and the mini-ticks
							DoDraw = False
							If Histo.Axis(0).TickMajor.Active Then DoDraw = True
							If Histo.Axis(0).TickMinor.Active Then DoDraw = True
							If DoDraw Then AxisHelper.DrawAxisElement(9, Histo.Axis(0), Histo.Meta, G)

							'do axis ticks; either just the main ticks or
							' both main and the mini-ticks
							DoDraw = False
							If Histo.Axis(1).TickMajor.Active Then DoDraw = True
							If Histo.Axis(1).TickMinor.Active Then DoDraw = True
							If DoDraw Then AxisHelper.DrawAxisElement(9, Histo.Axis(1), Histo.Meta, G)

						Case 3
							'do axis grids; either just the main grids or
							' both main and the mini-grids
							DoDraw = False
							If Histo.Axis(0).GridMajor.Active Then DoDraw = True
							If Histo.Axis(0).GridMinor.Active Then DoDraw = True
							If DoDraw Then AxisHelper.DrawAxisElement(3, Histo.Axis(0), Histo.Meta, G)

							' The axis 1 grid is drawn only when axis 0 has no active grid.
							If Not DoDraw Then
								If Histo.Axis(1).GridMajor.Active Then DoDraw = True
								If Histo.Axis(1).GridMinor.Active Then DoDraw = True
								If DoDraw Then AxisHelper.DrawAxisElement(3, Histo.Axis(1), Histo.Meta, G)
							End If

							AxisHelper.DrawExtraLines(5, Histo.Meta, Histo.NumExtraLines, Histo.ExtraLines, Histo.ExtraLineAddEnds, Histo.Axis(0), Histo.Axis(2), G)

						Case 15
							If Histo.NumLines > 0 Then
								AxisHelper.DrawActiveLines(False, Histo.NumLines, Histo.Line, Histo.Meta, Histo.Axis(0), Histo.Axis(2), G)

							End If

						Case 10
							'Draw the histogram bars
							DrawHistogram(Histo.HistoParameters, Histo.Meta, X, I_sort, Sort2, G)

						Case 11
							'Making Frequency Density Trace
							If Histo.DTraceLine.ActiveFill + Histo.DTraceLine.ActiveLine > 0 Then 'CASE 11
								DensityTrace(Histo.DTraceNumCalcs, Histo.DTraceLine, Histo.HistoParameters, Histo.Meta, Densities, G)

							End If

						Case 12
							'Making Frequency Polygon
							If Histo.FreqPoly.ActiveFill + Histo.FreqPoly.ActiveLine > 0 Then
								FrequencyPolygon(Histo.FreqPoly, Histo.HistoParameters, Histo.Meta, G)

							End If

						Case 13
							'Drawing Normal CurveTrace
							If Histo.Normal.ActiveFill + Histo.Normal.ActiveLine > 0 Then 'CASE 13
								NormalTrace(Histo.NormalNumCalcs, Histo.Normal, Histo.HistoParameters, Histo.Meta, G)

							End If

						Case 14
							'Drawing Horizontal Mean Line
							If Histo.MeanLineHort.ActiveLine Then DrawMeanLines(Histo.MeanLineHort, Histo.HistoParameters, Histo.Meta, G)

						Case 0 'titles
							PlotRenderer3.DrawTextLineOffset(Histo.Meta.AxisLoc(0), Histo.Meta.AxisLoc(1), Histo.Meta.iPlot(0), Histo.Meta.iPlot(1), Histo.Meta.Title1(2), 2, Histo.Labs.Title1(2), G)
							PlotRenderer3.DrawTextLineOffset(Histo.Meta.AxisLoc(0), Histo.Meta.AxisLoc(1), Histo.Meta.iPlot(0), Histo.Meta.iPlot(1), Histo.Meta.Title2(2), 2, Histo.Labs.Title2(2), G)
							PlotRenderer3.DrawTextLineOffset(Histo.Meta.AxisLoc(0), Histo.Meta.AxisLoc(1), Histo.Meta.iPlot(0), Histo.Meta.iPlot(1), Histo.Meta.Title1(3), 3, Histo.Labs.Title1(3), G)
							PlotRenderer3.DrawTextLineOffset(Histo.Meta.AxisLoc(0), Histo.Meta.AxisLoc(1), Histo.Meta.iPlot(0), Histo.Meta.iPlot(1), Histo.Meta.Title2(3), 3, Histo.Labs.Title2(3), G)

							PlotRenderer3.DrawTextLine(Histo.Meta.Title1(0), Histo.Meta.AxisLoc(2), Histo.Meta.AxisLoc(3), 0, Histo.Labs.Title1(0), G)
							PlotRenderer3.DrawTextLine(Histo.Meta.Title2(0), Histo.Meta.AxisLoc(2), Histo.Meta.AxisLoc(3), 0, Histo.Labs.Title2(0), G)

							PlotRenderer3.DrawTextLine(Histo.Meta.Title1(1), Histo.Meta.AxisLoc(2), Histo.Meta.AxisLoc(3), 1, Histo.Labs.Title1(1), G)
							PlotRenderer3.DrawTextLine(Histo.Meta.Title2(1), Histo.Meta.AxisLoc(2), Histo.Meta.AxisLoc(3), 1, Histo.Labs.Title2(1), G)

						Case 1 'axis labels
							PlotRenderer3.DrawTextLineOffset(Histo.Meta.AxisLoc(0), Histo.Meta.AxisLoc(1), Histo.Meta.AxisLoc(0), Histo.Meta.AxisLoc(1), Histo.Meta.AxisLabelLoc(2), 2, Histo.Axis(2).Label, G)
							PlotRenderer3.DrawTextLineOffset(Histo.Meta.AxisLoc(0), Histo.Meta.AxisLoc(1), Histo.Meta.AxisLoc(0), Histo.Meta.AxisLoc(1), Histo.Meta.AxisLabelLoc(3), 3, Histo.Axis(3).Label, G)

							'------------------------------------------------------------------------------
							'Now do the labels for histogram only)
							PlotRenderer3.DrawTextLine(Histo.Meta.AxisLabelLoc(0), Histo.Meta.AxisLoc(2), Histo.Meta.AxisLoc(3), 0, Histo.Axis(0).Label, G)
							PlotRenderer3.DrawTextLine(Histo.Meta.AxisLabelLoc(1), Histo.Meta.AxisLoc(2), Histo.Meta.AxisLoc(3), 1, Histo.Axis(1).Label, G)
							' Done with the labels part.
							'-----------------------------------
						Case 16 'arbitrary comments
							For iLabel = 1 To Histo.Labs.NumComments
								Dim StringIsNumber As Boolean = False

								AxisHelper.DrawComment(StringIsNumber, Histo.Labs.Comments(iLabel), Histo.Axis(0), Histo.Axis(3), Histo.Meta, G)
							Next iLabel
					End Select
				Next i
			End Using
		End Using

		' Undo the template filling done before drawing, for the same texts in the same set.
RestoreLabels:
		PlotRenderer3.RestoreTextLine(Histo.Axis(2).Label)
		PlotRenderer3.RestoreTextLine(Histo.Axis(3).Label)
		PlotRenderer3.RestoreTextLine(Histo.Axis(0).Label)
		PlotRenderer3.RestoreTextLine(Histo.Axis(1).Label)

		PlotRenderer3.RestoreTextLine(Histo.Labs.Title1(2))
		PlotRenderer3.RestoreTextLine(Histo.Labs.Title2(2))

		PlotRenderer3.RestoreTextLine(Histo.Labs.Title1(3))
		PlotRenderer3.RestoreTextLine(Histo.Labs.Title2(3))

		PlotRenderer3.RestoreTextLine(Histo.Labs.Title1(0))
		PlotRenderer3.RestoreTextLine(Histo.Labs.Title2(0))

		PlotRenderer3.RestoreTextLine(Histo.Labs.Title1(1))
		PlotRenderer3.RestoreTextLine(Histo.Labs.Title2(1))

		Dim iComment As Integer
		For iComment = 1 To Histo.Labs.NumComments
			PlotRenderer3.RestoreTextLine(Histo.Labs.Comments(iComment))
		Next iComment

		PlotRenderer3.RestoreTextLine(Histo.Legend.Label)
		PlotRenderer3.RestoreTextLine(Histo.Legend.Label2)
	End Sub

#End Region

End Module
End Namespace
