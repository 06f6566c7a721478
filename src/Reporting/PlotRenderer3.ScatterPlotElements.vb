' Draws the per-point decorations of a scatter plot onto a Graphics surface, and Pass chooses
' which kind: 22 draws a sunflower grid, 24 draws bars, 25 draws lines and 26 draws tick marks.
' The sunflower branch counts points into a grid of bins and scales petals so that the busiest
' cell stays within its limit. It then draws petals at each cell centre and returns. The other
' passes convert the axis limits to pixels once and prepare bar styles or tick line groups. They
' then walk PD from index 1 to the point count, converting each point to pixels and drawing the
' elements enabled for that pass. The BackgroundWorker is polled before the main stages and every
' 1000 points, so a cancel stops drawing part way.
Imports ZENDEZO.Enums

Namespace Reporting
	Partial Module PlotRenderer3

#Region "DrawPlotElements"
		''' <summary>
		''' Pass values other than 22, 24, 25 and 26 draw nothing, though the axis conversions and
		''' the point loop still run. PD is read from index 1 up to Sc.PD.PointCount, so it must
		''' hold at least that many entries above index 0.
		''' </summary>
		Public Sub DrawPlotElements(ByVal Pass As Integer, ByVal PD() As LegendStructures.PlotArrayType, ByVal Sc As LegendStructures.ScatterPlotType, ByRef Gr As Graphics, ByRef Bw As System.ComponentModel.BackgroundWorker)
			Dim iGroup As Integer
			Dim iRow As Integer

			Dim NumGrp As Integer = Sc.PD.NumGroups, N_Norm As Integer = Sc.PD.PointCount
			' A group count below 1 is raised to 1 so that the per-group style setup and the tick
			' group loop still run once for ungrouped data.
			If NumGrp < 1 Then NumGrp = 1

			' Arrays
			Dim cBar0() As LegendStructures.BarType, cBar1() As LegendStructures.BarType, cBar2() As LegendStructures.BarType, cBar3() As LegendStructures.BarType
			Dim cLin0() As LegendStructures.LineGroupsStructure, cLin1() As LegendStructures.LineGroupsStructure, cLin2() As LegendStructures.LineGroupsStructure, cLin3() As LegendStructures.LineGroupsStructure

			Dim Line1 As LegendStructures.LineGroupsStructure, Line2 As LegendStructures.LineGroupsStructure, Line3 As LegendStructures.LineGroupsStructure, Line4 As LegendStructures.LineGroupsStructure
			Dim PenSize As Integer
			Dim p1 As Integer, p2 As Integer
			Dim sXa As Double, sXb As Double, sYa As Double, sYb As Double
			Dim iXa As Integer, iXb As Integer, iYa As Integer, iYb As Integer
			Dim sX As Double, sY As Double
			' Scaled Values
			Dim sXs As Single, sYs As Single
			Dim ixLeft As Integer, ixRight As Integer, iyUpper As Integer, iyLower As Integer
			Dim BComponents As Boolean

			' Sunflower plot variables
			Dim NumberOfPetals As Double, j As Integer, i As Integer
			Dim iRange As Integer, iRadius As Integer
			Dim iXnum As Integer, iYnum As Integer
			Dim xMin As Double, xMax As Double, yMin As Double, yMax As Double
			Dim xloc As Double, yloc As Double
			Dim xBin As Integer, yBin As Integer, Ix1 As Integer, Iy1 As Integer
			Dim PetCount(,) As Integer, NumberOfSub As Double
			Dim dx As Double, dy As Double, tx As Double, ty As Double, Theta As Double, delTheta As Double
			Dim iNumXBins As Integer, iNumYBins As Integer
			Dim iMaxInCell As Integer
			Dim xLoc2 As Integer, yLoc2 As Integer

			' Get components for the sunflower plot
			If Sc.Sun.Active <> 0 And Pass = 22 Then

				iMaxInCell = 0
				' Establish an array holding the number of points in each cell of the plot.
				' Divide the x range by dx.  This gives the number of rows.  Similarly for cols.

				xMax = Sc.Axis(3).Ref.Maximum
				xMin = Sc.Axis(3).Ref.Minimum
				yMax = Sc.Axis(0).Ref.Maximum
				yMin = Sc.Axis(0).Ref.Minimum
				iNumXBins = Sc.Sun.NumXBins
				iNumYBins = Sc.Sun.NumYBins
				' The bounds start at 0, but only indices 1 through the bin counts are ever
				' incremented or read, so row and column 0 stay empty.
				ReDim PetCount(iNumXBins, iNumYBins)

				' Each bin's width and height in axis units; with limits 0 to 10 and 5 bins, dx is
				' 2.
				dy = (yMax - yMin) / iNumYBins
				dx = (xMax - xMin) / iNumXBins

				' Increment each cell that each data point falls into in order to
				' obtain the count in each cell.  Obtain the maximum number of
				' data points in a cell.
				If Bw.CancellationPending Then Exit Sub
				For i = 1 To N_Norm
					If i Mod 1000 = 0 Then If Bw.CancellationPending Then Exit Sub
					sX = CDbl(PlotFormFactory.UnscaleValue(PD(i).X, Sc.Axis(2).Scale, Sc.Axis(2).LogBaseId))
					sY = CDbl(PlotFormFactory.UnscaleValue(PD(i).Y, Sc.Axis(0).Scale, Sc.Axis(0).LogBaseId))

					iGroup = Math.Abs(PD(i).Group)
					If iGroup = 0 Then iGroup = 1
					' -1.7E+308 marks a value with no data, and such points are not binned.
					If (sX <> -1.7E+308 And sY <> -1.7E+308) AndAlso (Sc.Sun.Active <> 0 And Pass = 22) Then
						' The bin index is the offset in bins rounded up, so each bin holds its
						' upper edge: with xMin 0 and dx 2, sX 3 gives xloc 1.5 and bin 2, and sX
						' 4 gives exactly 2 and also stays in bin 2.
						xloc = (sX - xMin) / dx
						yloc = (sY - yMin) / dy
						iXnum = CInt(Int(xloc))
						iYnum = CInt(Int(yloc))
						If xloc - iXnum <> 0 Then iXnum = iXnum + 1
						If yloc - iYnum <> 0 Then iYnum = iYnum + 1
						' Points outside the current axis limits fall in no bin and are not counted.
						If xloc < 0 Or yloc < 0 Or iXnum > iNumXBins Or iYnum > iNumYBins Then Continue For
						' A point exactly on the minimum gives index 0 and is moved into bin 1, so
						' bin 1 covers both of its edges.
						If iXnum = 0 Then iXnum = 1
						If iYnum = 0 Then iYnum = 1
						' iMaxInCell tracks the busiest cell, which the petal scaling below uses
						' to cap how many petals any cell draws.
						PetCount(iXnum, iYnum) = PetCount(iXnum, iYnum) + 1
						If PetCount(iXnum, iYnum) > iMaxInCell Then
							iMaxInCell = PetCount(iXnum, iYnum)
						End If
					End If
				Next i

				' regulate number of petals...
				If iMaxInCell > Sc.Sun.MaxPetals Then
					' Finds the smallest j with j * MaxPetals >= iMaxInCell, and each petal then
					' stands for j points. With a busiest cell of 25 and MaxPetals 10, j is 3, and
					' that cell draws 9 petals. CLng keeps the product from overflowing Integer.
					For j = 1 To iMaxInCell
						If CLng(j) * Sc.Sun.MaxPetals >= iMaxInCell Then
							NumberOfPetals = j
							Exit For
						End If
					Next j
				Else
					' When no cell exceeds MaxPetals, each petal stands for a single point.
					NumberOfPetals = 1
				End If

				' Now cycle through each cell and plot one petal
				' for each point in the cell.
				tx = 6.28318530717958
				ty = 1.570796326794895

				' Half a bin's width and half its height in pixels, through the axis slopes, with
				' \ 2 taking the integer half. Abs keeps the height positive whatever the sign of
				' the y slope.
				Ix1 = CInt(CLng((xMax - xMin) * Sc.Meta.Slope(Sc.Meta.XAxisIndex) / iNumXBins) \ 2)
				Iy1 = CInt(Math.Abs(CLng((yMax - yMin) * Sc.Meta.Slope(Sc.Meta.YAxisIndex) / iNumYBins) \ 2))
				' The shorter half-size is the petal length: a bin 40 px wide and 30 px tall gives
				' 20 and 15, so iRange is 15.
				If Ix1 < Iy1 Then
					iRange = Ix1
				Else
					iRange = Iy1
				End If

				' NumZBins acts as a percentage of that length, so 80 turns 15 into 12, and any
				' value up to 100 keeps petals inside their cell.
				iRange = CInt(iRange * (Sc.Sun.NumZBins / 100))

				iRadius = CInt(iRange / 2)

				For xBin = 1 To iNumXBins
					' Centre of the bin in axis units, then mapped to a pixel through the plot's x
					' slope and intercept.
					xloc = xMin + (xBin - 0.5) * dx
					iXnum = CInt(xloc * Sc.Meta.Slope(Sc.Meta.XAxisIndex) + Sc.Meta.Intercept(Sc.Meta.XAxisIndex))
					For yBin = 1 To iNumYBins
						yloc = yMin + (yBin - 0.5) * dy
						iYnum = CInt(yloc * Sc.Meta.Slope(Sc.Meta.YAxisIndex) + Sc.Meta.Intercept(Sc.Meta.YAxisIndex))
						' Petals for the cell are its count divided by the points per petal,
						' rounded up: 7 points at 3 per petal gives 2.33, so 3 petals. An empty
						' cell gives 0 and draws nothing.
						NumberOfSub = PetCount(xBin, yBin) / NumberOfPetals
						j = CInt(Int(NumberOfSub))
						If j <> NumberOfSub Then j = j + 1
						If j > 0 Then
							' The full turn is split evenly among the cell's petals, so 4 petals
							' sit a quarter turn apart.
							delTheta = tx / j
							Theta = ty
							For i = 1 To j
								xLoc2 = CInt(iXnum + Math.Cos(Theta) * iRange)
								yLoc2 = CInt(iYnum - Math.Sin(Theta) * iRange)
								' Each petal is a line from the cell centre outward, styled by
								' Sc.Sun.Line.
								AxisScaling.DrawLineWithSymbols(16, iXnum, iYnum, xLoc2, yLoc2, Sc.Sun.Line, Sc.Symbols, Gr)
								Theta = Theta + delTheta
							Next i
						End If
					Next yBin
				Next xBin

				' The sunflower pass returns here, so no bars, lines or ticks are drawn in the
				' same call.
				Exit Sub
			End If

			' If the user wants to cancel, then exit now
			If Bw.CancellationPending Then Exit Sub

			' The axis limits are unscaled and mapped to pixels once per call. iXa and iXb are the
			' x minimum and maximum pixels, and iYa and iYb are the y minimum and maximum pixels;
			' all are reused as bar bases and line ends for every point.
			sYa = CDbl(PlotFormFactory.UnscaleValue(Sc.Axis(0).Ref.Minimum, Sc.Axis(0).Scale, Sc.Axis(0).LogBaseId))
			sXa = CDbl(PlotFormFactory.UnscaleValue(Sc.Axis(2).Ref.Minimum, Sc.Axis(2).Scale, Sc.Axis(2).LogBaseId))
			sYb = CDbl(PlotFormFactory.UnscaleValue(Sc.Axis(0).Ref.Maximum, Sc.Axis(0).Scale, Sc.Axis(0).LogBaseId))
			sXb = CDbl(PlotFormFactory.UnscaleValue(Sc.Axis(2).Ref.Maximum, Sc.Axis(2).Scale, Sc.Axis(2).LogBaseId))

			iYa = CInt(ChartRenderer2.LinearValue(sYa, sYa, Sc.Axis(0).Intercept, Sc.Axis(0).Slope))
			iYb = CInt(ChartRenderer2.LinearValue(sYb, sYb, Sc.Axis(0).Intercept, Sc.Axis(0).Slope))

			iXa = CInt(ChartRenderer2.LinearValue(sXa, sXa, Sc.Axis(2).Intercept, Sc.Axis(2).Slope))
			iXb = CInt(ChartRenderer2.LinearValue(sXb, sXb, Sc.Axis(2).Intercept, Sc.Axis(2).Slope))

			' Find out if there are any data components to plot

			BComponents = False
			' Each active bar component gets per-group bar and line styles in cBarN and cLinN,
			' which the point loop indexes by group. Bars 0 and 1, drawn from the left and right
			' edges, pass 0; bars 2 and 3, drawn toward the top and bottom, pass 1.
			If Sc.DataBar(0).Active <> 0 And Pass = 24 Then
				BComponents = True
				ChartRenderer2.BuildSymbolGroupStyles(0, NumGrp, Sc.DataBar(0), cBar0, cLin0, Sc.Symbols)
			End If

			If Sc.DataBar(1).Active <> 0 And Pass = 24 Then
				BComponents = True
				ChartRenderer2.BuildSymbolGroupStyles(0, NumGrp, Sc.DataBar(1), cBar1, cLin1, Sc.Symbols)
			End If

			If Sc.DataBar(2).Active <> 0 And Pass = 24 Then
				BComponents = True
				ChartRenderer2.BuildSymbolGroupStyles(1, NumGrp, Sc.DataBar(2), cBar2, cLin2, Sc.Symbols)
			End If

			If Sc.DataBar(3).Active <> 0 And Pass = 24 Then
				BComponents = True
				ChartRenderer2.BuildSymbolGroupStyles(1, NumGrp, Sc.DataBar(3), cBar3, cLin3, Sc.Symbols)
			End If

			' If the user wants to cancel, then exit now
			If Bw.CancellationPending Then Exit Sub

			' There is one line structure per tick side. Ticks 0 and 1 are configured as
			' horizontal lines and ticks 2 and 3 as vertical lines.
			Line1 = New LegendStructures.LineGroupsStructure
			Line2 = New LegendStructures.LineGroupsStructure
			Line3 = New LegendStructures.LineGroupsStructure
			Line4 = New LegendStructures.LineGroupsStructure

			' BComponents is reused here to record whether any tick side is active in pass 26.
			BComponents = False

			If Sc.DataTick(0).Active <> 0 And Pass = 26 Then
				BComponents = True
				Line1.Configure(_ObjectNumType.Group, _LineDirection.Horizontal, 1, Color.Black)
			End If
			If Sc.DataTick(1).Active <> 0 And Pass = 26 Then
				BComponents = True
				Line2.Configure(_ObjectNumType.Group, _LineDirection.Horizontal, 1, Color.Black)
			End If
			If Sc.DataTick(2).Active <> 0 And Pass = 26 Then
				BComponents = True
				Line3.Configure(_ObjectNumType.Group, _LineDirection.Vertical, 1, Color.Black)
			End If
			If Sc.DataTick(3).Active <> 0 And Pass = 26 Then
				BComponents = True
				Line4.Configure(_ObjectNumType.Group, _LineDirection.Vertical, 1, Color.Black)
			End If
			' Styles are set for groups 1 to NumGrp so that LineN.Group(iGroup) can be read in the
			' loop. Each side passes the first line group of its own axis, with angle 180 for
			' ticks 0 and 1 and 90 for ticks 2 and 3.
			If BComponents = True Then
				For iGroup = 1 To NumGrp
					If Sc.DataTick(0).Active <> 0 Then AxisHelper.ConfigureTickGroup(iGroup, Sc.DataTick(0), Line1, Sc.Axis(0).Line.Group(0), Sc.Symbols, 180)
					If Sc.DataTick(1).Active <> 0 Then AxisHelper.ConfigureTickGroup(iGroup, Sc.DataTick(1), Line2, Sc.Axis(1).Line.Group(0), Sc.Symbols, 180)
					If Sc.DataTick(2).Active <> 0 Then AxisHelper.ConfigureTickGroup(iGroup, Sc.DataTick(2), Line3, Sc.Axis(2).Line.Group(0), Sc.Symbols, 90)
					If Sc.DataTick(3).Active <> 0 Then AxisHelper.ConfigureTickGroup(iGroup, Sc.DataTick(3), Line4, Sc.Axis(3).Line.Group(0), Sc.Symbols, 90)
				Next iGroup
			End If

			' The frame is widened by the iExtend margins. The left and right edges move out by
			' iExtend(0) and iExtend(1), the upper edge by iExtend(3) and the lower edge by
			' iExtend(2).
			ixLeft = iXa - Sc.Meta.iExtend(0)
			ixRight = iXb + Sc.Meta.iExtend(1)
			iyUpper = iYb - Sc.Meta.iExtend(3)
			iyLower = iYa + Sc.Meta.iExtend(2)

			For iRow = 1 To N_Norm
				If iRow Mod 1000 = 0 Then If Bw.CancellationPending Then Exit Sub
				sX = CDbl(PlotFormFactory.UnscaleValue(PD(iRow).X, Sc.Axis(2).Scale, Sc.Axis(2).LogBaseId))
				sY = CDbl(PlotFormFactory.UnscaleValue(PD(iRow).Y, Sc.Axis(0).Scale, Sc.Axis(0).LogBaseId))
				' Grouping here uses GroupActual, whereas binning used Group. A negative group
				' uses its absolute value and zero counts as group 1.
				iGroup = Math.Abs(PD(iRow).GroupActual)
				If iGroup = 0 Then iGroup = 1

				' Points with the no-data sentinel in either coordinate draw nothing in any pass.
				If sX = -1.7E+308 Or sY = -1.7E+308 Then Continue For

				' Find the trans of the x and y values.
				sXs = CSng(ChartRenderer2.LinearValue(sX, sX, Sc.Axis(2).Intercept, Sc.Axis(2).Slope))
				sYs = CSng(ChartRenderer2.LinearValue(sY, sY, Sc.Axis(0).Intercept, Sc.Axis(0).Slope))
				' The rounded pixel position of the point, used as the end of its bar, line or
				' tick.
				Dim iXs As Integer = CInt(sXs)
				Dim iYs As Integer = CInt(sYs)

				If Pass = 24 Then
					' Bar 0 runs from the left edge to the point when y is in range. A point right
					' of the x maximum gets a bar clamped to ixRight, and a point left of the
					' minimum gets none.
					If Sc.DataBar(0).Active <> 0 Then
						If sY >= Sc.Axis(0).Ref.Minimum And sY <= Sc.Axis(0).Ref.Maximum Then
							If sX >= Sc.Axis(3).Ref.Minimum Then
								If Sc.Axis(0).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(0).Line.Group(0).Style.Width / 2)
								If sX <= Sc.Axis(3).Ref.Maximum Then
									ChartRenderer2.DrawBarSegment(0, iGroup, iXs, ixLeft, iXb, iYs, iYa, iYb, Sc.Axis(0).Line.Group(0).Style.Width, Sc.Axis(0).Line.Active, Sc.DataBar(0), cBar0(iGroup), cLin0(iGroup), Gr)
								Else
									ChartRenderer2.DrawBarSegment(0, iGroup, ixRight, ixLeft, ixRight, iYs, iYa, iYb, Sc.Axis(0).Line.Group(0).Style.Width, Sc.Axis(0).Line.Active, Sc.DataBar(0), cBar0(iGroup), cLin0(iGroup), Gr)
								End If
							End If
						End If
					End If
					' Bar 1 mirrors bar 0 from the right edge: a point left of the x minimum gets
					' a bar clamped to ixLeft, and a point right of the maximum gets none.
					If Sc.DataBar(1).Active <> 0 Then
						If sY >= Sc.Axis(0).Ref.Minimum And sY <= Sc.Axis(0).Ref.Maximum Then
							If sX <= Sc.Axis(3).Ref.Maximum Then
								If Sc.Axis(1).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(1).Line.Group(0).Style.Width / 2)
								If sX >= Sc.Axis(3).Ref.Minimum Then
									ChartRenderer2.DrawBarSegment(1, iGroup, iXs, iXa, ixRight, iYs, iYa, iYb, Sc.Axis(1).Line.Group(0).Style.Width, Sc.Axis(1).Line.Active, Sc.DataBar(1), cBar1(iGroup), cLin1(iGroup), Gr)
								Else
									ChartRenderer2.DrawBarSegment(1, iGroup, ixLeft, ixLeft, ixRight, iYs, iYa, iYb, Sc.Axis(1).Line.Group(0).Style.Width, Sc.Axis(1).Line.Active, Sc.DataBar(1), cBar1(iGroup), cLin1(iGroup), Gr)
								End If
							End If
						End If
					End If
					' Bar 2 runs vertically up to iyUpper when x is in range. A point below the y
					' minimum starts at iyLower, and a point above the maximum gets none.
					If Sc.DataBar(2).Active <> 0 Then
						If sX <= Sc.Axis(3).Ref.Maximum Then
							If sX >= Sc.Axis(3).Ref.Minimum Then
								If sY <= Sc.Axis(0).Ref.Maximum Then
									If Sc.Axis(2).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(2).Line.Group(0).Style.Width / 2)
									If sY >= Sc.Axis(0).Ref.Minimum Then
										ChartRenderer2.DrawBarSegment(2, iGroup, iXs, iXa, iXb, iYs, iYa, iyUpper, Sc.Axis(2).Line.Group(0).Style.Width, Sc.Axis(2).Line.Active, Sc.DataBar(2), cBar2(iGroup), cLin2(iGroup), Gr)
									Else
										ChartRenderer2.DrawBarSegment(2, iGroup, iXs, iXa, iXb, iyLower, iyLower, iyUpper, Sc.Axis(2).Line.Group(0).Style.Width, Sc.Axis(2).Line.Active, Sc.DataBar(2), cBar2(iGroup), cLin2(iGroup), Gr)
									End If
								End If
							End If
						End If
					End If
					' Bar 3 runs down to iyLower. A point above the y maximum is clamped to start
					' at iyUpper, and a point below the minimum gets none.
					If Sc.DataBar(3).Active <> 0 Then
						If sX <= Sc.Axis(3).Ref.Maximum Then
							If sX >= Sc.Axis(3).Ref.Minimum Then
								If sY >= Sc.Axis(0).Ref.Minimum Then
									If Sc.Axis(3).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(3).Line.Group(0).Style.Width / 2)
									If sY <= Sc.Axis(0).Ref.Maximum Then
										ChartRenderer2.DrawBarSegment(3, iGroup, iXs, iXa, iXb, iYs, iyLower, iYb, Sc.Axis(3).Line.Group(0).Style.Width, Sc.Axis(3).Line.Active, Sc.DataBar(3), cBar3(iGroup), cLin3(iGroup), Gr)
									Else
										ChartRenderer2.DrawBarSegment(3, iGroup, iXs, iXa, iXb, iyUpper, iyLower, iyUpper, Sc.Axis(3).Line.Group(0).Style.Width, Sc.Axis(3).Line.Active, Sc.DataBar(3), cBar3(iGroup), cLin3(iGroup), Gr)
									End If
								End If
							End If
						End If
					End If
				End If
				If Pass = 25 Then
					If Sc.DataLine(0).Active <> 0 Then
						If sY >= Sc.Axis(0).Ref.Minimum And sY <= Sc.Axis(0).Ref.Maximum Then
							If sX >= Sc.Axis(3).Ref.Minimum Then
								' PenSize is half the axis line width, and CInt rounds halves to
								' even, so width 3 gives 2 and width 5 also gives 2. Lines are
								' inset by it so they stop at the axis line instead of covering
								' it.
								If Sc.Axis(0).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(0).Line.Group(0).Style.Width / 2)
								If sX <= Sc.Axis(3).Ref.Maximum Then
									' The line runs from the inset left edge to the point, or
									' across the whole frame when the point lies right of the x
									' maximum.
									AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, ixLeft + PenSize, iYs, iXs, iYs, iGroup, Sc.DataLine(0).Line, Sc.Symbols, Gr)
								Else
									AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, ixLeft + PenSize, iYs, ixRight - PenSize, iYs, iGroup, Sc.DataLine(0).Line, Sc.Symbols, Gr)
								End If
							End If
						End If
					End If
					If Sc.DataLine(1).Active <> 0 Then
						If sY >= Sc.Axis(0).Ref.Minimum And sY <= Sc.Axis(0).Ref.Maximum Then
							If sX <= Sc.Axis(3).Ref.Maximum Then
								If Sc.Axis(1).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(1).Line.Group(0).Style.Width / 2)
								If sX >= Sc.Axis(3).Ref.Minimum Then
									AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, iXs, iYs, ixRight - PenSize, iYs, iGroup, Sc.DataLine(1).Line, Sc.Symbols, Gr)
								Else
									AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, ixLeft + PenSize, iYs, ixRight - PenSize, iYs, iGroup, Sc.DataLine(1).Line, Sc.Symbols, Gr)
								End If
							End If
						End If
					End If
					' Vertical lines follow the same clamping as bars 2 and 3, inset by PenSize at
					' the upper and lower edges.
					If Sc.DataLine(2).Active <> 0 Then
						If sX <= Sc.Axis(3).Ref.Maximum Then
							If sX >= Sc.Axis(3).Ref.Minimum Then
								If sY <= Sc.Axis(0).Ref.Maximum Then
									If Sc.Axis(2).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(2).Line.Group(0).Style.Width / 2)
									If sY >= Sc.Axis(0).Ref.Minimum Then
										AxisHelper.DrawDirectedLine(_LineDirection.Vertical, iXs, iYs, iXs, iyUpper + PenSize, iGroup, Sc.DataLine(2).Line, Sc.Symbols, Gr)
									Else
										AxisHelper.DrawDirectedLine(_LineDirection.Vertical, iXs, iyLower - PenSize, iXs, iyUpper + PenSize, iGroup, Sc.DataLine(2).Line, Sc.Symbols, Gr)
									End If
								End If
							End If
						End If
					End If
					If Sc.DataLine(3).Active <> 0 Then
						If sX <= Sc.Axis(3).Ref.Maximum Then
							If sX >= Sc.Axis(3).Ref.Minimum Then
								If sY >= Sc.Axis(0).Ref.Minimum Then
									If Sc.Axis(3).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(3).Line.Group(0).Style.Width / 2)
									If sY <= Sc.Axis(0).Ref.Maximum Then
										AxisHelper.DrawDirectedLine(_LineDirection.Vertical, iXs, iYs, iXs, iyLower - PenSize, iGroup, Sc.DataLine(3).Line, Sc.Symbols, Gr)
									Else
										AxisHelper.DrawDirectedLine(_LineDirection.Vertical, iXs, iyLower - PenSize, iXs, iyUpper + PenSize, iGroup, Sc.DataLine(3).Line, Sc.Symbols, Gr)
									End If
								End If
							End If
						End If
					End If
				End If

				' A tick is drawn only when the point's coordinate lies within the axis range.
				' Horizontal ticks sit at the point's pixel y on the left or right edge, and
				' vertical ticks sit at its pixel x on the upper or lower edge.
				If Pass = 26 Then
					If Sc.DataTick(0).Active <> 0 Then
						If GeometryMath.IsBetween(sY, Sc.Axis(0).Ref.Minimum, Sc.Axis(0).Ref.Maximum) Then
							' Grp is set to the point's group before drawing, and that group's
							' style from Line1.Group(iGroup) is used.
							Line1.Grp = iGroup
							If Sc.Axis(0).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(0).Line.Group(0).Style.Width / 2)
							' ComputeLabelPositions is given the edge pixel with the tick's
							' Position, Length and PenSize, and p1 and p2 are then used as the
							' tick's ends. The first argument is 1 for the left and upper sides
							' and 0 for the right and lower sides.
							ComputeLabelPositions(1, Sc.DataTick(0).Position, PenSize, Sc.DataTick(0).Length, ixLeft, p1, p2)
							AxisHelper.DrawLineSegment(0, p1, iYs, p2, iYs, Line1.Group(iGroup), Gr)
						End If
					End If
					If Sc.DataTick(1).Active <> 0 Then
						If GeometryMath.IsBetween(sY, Sc.Axis(0).Ref.Minimum, Sc.Axis(0).Ref.Maximum) Then
							Line2.Grp = iGroup
							If Sc.Axis(1).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(1).Line.Group(0).Style.Width / 2)
							ComputeLabelPositions(0, Sc.DataTick(1).Position, PenSize, Sc.DataTick(1).Length, ixRight, p1, p2)
							AxisHelper.DrawLineSegment(0, p1, iYs, p2, iYs, Line2.Group(iGroup), Gr)
						End If
					End If
					If Sc.DataTick(2).Active <> 0 Then
						If GeometryMath.IsBetween(sX, Sc.Axis(3).Ref.Minimum, Sc.Axis(3).Ref.Maximum) Then
							Line3.Grp = iGroup
							If Sc.Axis(2).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(2).Line.Group(0).Style.Width / 2)
							ComputeLabelPositions(1, Sc.DataTick(2).Position, PenSize, Sc.DataTick(2).Length, iyUpper, p1, p2)
							' The vertical tick spans p1 to p2 around iyUpper at the point's x;
							' tick 3 does the same at iyLower.
							AxisHelper.DrawLineSegment(1, iXs, p1, iXs, p2, Line3.Group(iGroup), Gr)
						End If
					End If
					If Sc.DataTick(3).Active <> 0 Then
						If GeometryMath.IsBetween(sX, Sc.Axis(3).Ref.Minimum, Sc.Axis(3).Ref.Maximum) Then
							Line4.Grp = iGroup
							If Sc.Axis(3).Line.Active = 0 Then PenSize = 0 Else PenSize = CInt(Sc.Axis(3).Line.Group(0).Style.Width / 2)
							ComputeLabelPositions(0, Sc.DataTick(3).Position, PenSize, Sc.DataTick(3).Length, iyLower, p1, p2)
							AxisHelper.DrawLineSegment(1, iXs, p1, iXs, p2, Line4.Group(iGroup), Gr)
						End If
					End If
				End If

			Next iRow

		End Sub
#End Region

	End Module
End Namespace
