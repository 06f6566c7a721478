' Draws straight overlay lines onto a plot's Graphics canvas: fitted lines from intercept and
' slope pairs held in a GroupAccumulator, axis-parallel lines at a computed or given value,
' user-defined active segments, extra reference lines, and polylines split at a break coordinate.
' Every routine maps data to pixels with one linear rule, value * meta.Slope(axisIndex) +
' meta.Intercept(axisIndex), using XAxisIndex or YAxisIndex, and rounds the result with CInt. The
' straight lines are handed as pixel endpoints to DrawDirectedLine or DrawGroupedSegment together
' with their line style. Axis-spanning lines are lengthened by meta.iExtend offsets plus per-line
' AddToStart and AddToEnd values. DrawActiveLines replaces the canvas clip with the plot rectangle
' while it draws and puts the previous clip back afterwards.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module AxisHelper
	''' <summary>
	''' Draws one fitted line y = intercept + slope * x on a scatter plot. The endpoints start at
	''' the minimum and maximum of plot.Axis(2) and are then clamped into the range of plot.Axis(0)
	''' before being mapped to pixels. Only lineKind codes 28 to 32 produce a line, and each code
	''' picks both the accumulator pair and the plot line style that is used.
	''' </summary>
	Friend Sub DrawScatterRegressionLines(ByVal lineKind As Integer, ByVal groupIndex As Integer, ByVal accumulator As LegendStructures.GroupAccumulator, ByVal plot As LegendStructures.ScatterPlotType, ByRef canvas As System.Drawing.Graphics)
		Dim startX As Double
		Dim intercept As Double
		Dim slope As Double
		Dim pixelX1 As Integer
		Dim minY As Double
		Dim startY As Double
		Dim minX As Double
		Dim maxX As Double
		Dim endY As Double
		Dim maxY As Double
		Dim endX As Double
		Dim pixelX2 As Integer
		Dim pixelY1 As Integer
		Dim pixelY2 As Integer


		' A group with one column or fewer draws nothing.
		If (accumulator.ColumnCount <= 1) Then Exit Sub

		' Each code chooses which two accumulator fields act as intercept and slope. For an
		' unlisted code both stay 0, the clipping below still runs, and the second Select then
		' draws nothing.
		Select Case lineKind
			Case 28
				intercept = accumulator.PageWidth
				slope = accumulator.PageHeight

			Case 31
				intercept = accumulator.MarginLeft
				slope = accumulator.MarginTop

			Case 32
				intercept = accumulator.MarginRight
				slope = accumulator.MarginBottom

			Case 29
				intercept = accumulator.HeaderHeight
				slope = accumulator.FooterHeight

			Case 30
				intercept = accumulator.GutterWidth
				slope = accumulator.LineSpacing

		End Select

		minX = plot.Axis(2).Ref.Minimum
		maxX = plot.Axis(2).Ref.Maximum

		minY = plot.Axis(0).Ref.Minimum
		maxY = plot.Axis(0).Ref.Maximum


		' Evaluating the line at both X axis limits gives the widest possible segment before any
		' clipping.
		startY = intercept + slope * minX
		endY = intercept + slope * maxX

		startX = minX
		endX = maxX

		' Each check clamps an end that leaves the Y range and, when slope is nonzero, solves x =
		' (y - intercept) / slope so the point stays on the line. For example, intercept 1, slope
		' 2, X from 0 to 10 and Y from 0 to 15 give startY 1 and endY 21. endY is clamped to 15
		' and endX becomes (15 - 1) / 2 = 7, so the segment runs from (0, 1) to (7, 15).
		If endY > maxY Then
			endY = maxY
			If slope <> 0 Then
				endX = (endY - intercept) / slope
			End If
		End If

		If startY < minY Then
			startY = minY
			If slope <> 0 Then
				startX = (startY - intercept) / slope
			End If
		End If

		' These two checks handle a falling line, whose start lies above the range or whose end
		' lies below it. With slope 0 only Y is clamped and X keeps the axis limit, so a flat line
		' outside the range is drawn along the nearest Y limit.
		If startY > maxY Then
			startY = maxY
			If slope <> 0 Then
				startX = (startY - intercept) / slope
			End If
		End If

		If endY < minY Then
			endY = minY
			If slope <> 0 Then
				endX = (endY - intercept) / slope
			End If
		End If


		' CInt rounds halves to the nearest even integer and raises OverflowException if a mapped
		' value falls outside the Integer range. That can happen when a very small nonzero slope
		' makes the solved X lie far beyond the axis.
		pixelX1 = CInt(startX * plot.Meta.Slope(plot.Meta.XAxisIndex) + plot.Meta.Intercept(plot.Meta.XAxisIndex))
		pixelX2 = CInt(endX * plot.Meta.Slope(plot.Meta.XAxisIndex) + plot.Meta.Intercept(plot.Meta.XAxisIndex))
		pixelY1 = CInt(startY * plot.Meta.Slope(plot.Meta.YAxisIndex) + plot.Meta.Intercept(plot.Meta.YAxisIndex))
		pixelY2 = CInt(endY * plot.Meta.Slope(plot.Meta.YAxisIndex) + plot.Meta.Intercept(plot.Meta.YAxisIndex))

		' Every fitted line is drawn in the Diagonal direction, and the code chooses which of the
		' plot's line definitions supplies the style.
		Select Case lineKind
			Case 28
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.RegLine.Line, plot.Symbols, canvas)
			Case 31
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.LinRegXY.Line, plot.Symbols, canvas)
			Case 32
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.OrthReg.Line, plot.Symbols, canvas)
			Case 29
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.RobRegM.Line, plot.Symbols, canvas)
			Case 30
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.RobRegQ.Line, plot.Symbols, canvas)
		End Select

	End Sub

	''' <summary>
	''' Applies the same fitting and clipping as DrawScatterRegressionLines, here to a Bland-Altman
	''' plot type. Its drawing switch also accepts codes 49 to 52, which use the DiffLine,
	''' LowerLine, UpperLine and DiffCILine styles.
	''' </summary>
	Friend Sub DrawBlandAltmanLines(ByVal lineKind As Integer, ByVal groupIndex As Integer, ByVal accumulator As LegendStructures.GroupAccumulator, ByVal plot As PlotPresets.BAPlotType, ByRef canvas As System.Drawing.Graphics)
		Dim startX As Double
		Dim intercept As Double
		Dim slope As Double
		Dim pixelX1 As Integer
		Dim minY As Double
		Dim startY As Double
		Dim minX As Double
		Dim maxX As Double
		Dim endY As Double
		Dim maxY As Double
		Dim endX As Double
		Dim pixelX2 As Integer
		Dim pixelY1 As Integer
		Dim pixelY2 As Integer


		If (accumulator.ColumnCount <= 1) Then Exit Sub

		' Codes 49 to 52 have no case in this switch, so for them intercept and slope stay 0. The
		' line drawn is then y = 0 across the X range, clamped into the Y range when 0 lies
		' outside it.
		Select Case lineKind
			Case 28
				intercept = accumulator.PageWidth
				slope = accumulator.PageHeight

			Case 31
				intercept = accumulator.MarginLeft
				slope = accumulator.MarginTop

			Case 32
				intercept = accumulator.MarginRight
				slope = accumulator.MarginBottom

			Case 29
				intercept = accumulator.HeaderHeight
				slope = accumulator.FooterHeight

			Case 30
				intercept = accumulator.GutterWidth
				slope = accumulator.LineSpacing

		End Select

		minX = plot.Axis(2).Ref.Minimum
		maxX = plot.Axis(2).Ref.Maximum

		minY = plot.Axis(0).Ref.Minimum
		maxY = plot.Axis(0).Ref.Maximum


		' The clamping steps below follow the same order as in the scatter version, so both ends
		' finish inside the Y axis range.
		startY = intercept + slope * minX
		endY = intercept + slope * maxX

		startX = minX
		endX = maxX

		If endY > maxY Then
			endY = maxY
			If slope <> 0 Then
				endX = (endY - intercept) / slope
			End If
		End If

		If startY < minY Then
			startY = minY
			If slope <> 0 Then
				startX = (startY - intercept) / slope
			End If
		End If

		If startY > maxY Then
			startY = maxY
			If slope <> 0 Then
				startX = (startY - intercept) / slope
			End If
		End If

		If endY < minY Then
			endY = minY
			If slope <> 0 Then
				endX = (endY - intercept) / slope
			End If
		End If


		pixelX1 = CInt(startX * plot.Meta.Slope(plot.Meta.XAxisIndex) + plot.Meta.Intercept(plot.Meta.XAxisIndex))
		pixelX2 = CInt(endX * plot.Meta.Slope(plot.Meta.XAxisIndex) + plot.Meta.Intercept(plot.Meta.XAxisIndex))
		pixelY1 = CInt(startY * plot.Meta.Slope(plot.Meta.YAxisIndex) + plot.Meta.Intercept(plot.Meta.YAxisIndex))
		pixelY2 = CInt(endY * plot.Meta.Slope(plot.Meta.YAxisIndex) + plot.Meta.Intercept(plot.Meta.YAxisIndex))

		' Styles are chosen from the plot's own line definitions. The same code therefore draws
		' with a different style on a Bland-Altman plot than on a scatter plot only when those
		' definitions differ.
		Select Case lineKind
			Case 49
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.DiffLine.Line, plot.Symbols, canvas)
			Case 50
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.LowerLine.Line, plot.Symbols, canvas)
			Case 51
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.UpperLine.Line, plot.Symbols, canvas)
			Case 52
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.DiffCILine.Line, plot.Symbols, canvas)
			Case 28
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.RegLine.Line, plot.Symbols, canvas)
			Case 31
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.LinRegXY.Line, plot.Symbols, canvas)
			Case 32
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.OrthReg.Line, plot.Symbols, canvas)
			Case 29
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.RobRegM.Line, plot.Symbols, canvas)
			Case 30
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.RobRegQ.Line, plot.Symbols, canvas)
		End Select

	End Sub

	''' <summary>
	''' Applies the same fitting and clipping to a dose-response plot type. Code 52 also has a
	''' coefficient pair here and is drawn with the DemingRegLine style.
	''' </summary>
	Friend Sub DrawDoseResponseLines(ByVal lineKind As Integer, ByVal groupIndex As Integer, ByVal accumulator As LegendStructures.GroupAccumulator, ByVal plot As PlotTypes.DRPlotType, ByRef canvas As System.Drawing.Graphics)
		Dim startX As Double
		Dim intercept As Double
		Dim slope As Double
		Dim pixelX1 As Integer
		Dim minY As Double
		Dim startY As Double
		Dim minX As Double
		Dim maxX As Double
		Dim endY As Double
		Dim maxY As Double
		Dim endX As Double
		Dim pixelX2 As Integer
		Dim pixelY1 As Integer
		Dim pixelY2 As Integer


		If (accumulator.ColumnCount <= 1) Then Exit Sub

		Select Case lineKind
			Case 28
				intercept = accumulator.PageWidth
				slope = accumulator.PageHeight

			Case 31
				intercept = accumulator.MarginLeft
				slope = accumulator.MarginTop

			Case 32
				intercept = accumulator.MarginRight
				slope = accumulator.MarginBottom

			Case 29
				intercept = accumulator.HeaderHeight
				slope = accumulator.FooterHeight

			Case 30
				intercept = accumulator.GutterWidth
				slope = accumulator.LineSpacing

			' In this version code 52 takes ParagraphSpacing as the intercept and IndentWidth as
			' the slope, so, unlike the Bland-Altman version, its line is not fixed at y = 0.
			Case 52
				intercept = accumulator.ParagraphSpacing
				slope = accumulator.IndentWidth

		End Select

		minX = plot.Axis(2).Ref.Minimum
		maxX = plot.Axis(2).Ref.Maximum

		minY = plot.Axis(0).Ref.Minimum
		maxY = plot.Axis(0).Ref.Maximum


		startY = intercept + slope * minX
		endY = intercept + slope * maxX

		startX = minX
		endX = maxX

		If endY > maxY Then
			endY = maxY
			If slope <> 0 Then
				endX = (endY - intercept) / slope
			End If
		End If

		If startY < minY Then
			startY = minY
			If slope <> 0 Then
				startX = (startY - intercept) / slope
			End If
		End If

		If startY > maxY Then
			startY = maxY
			If slope <> 0 Then
				startX = (startY - intercept) / slope
			End If
		End If

		If endY < minY Then
			endY = minY
			If slope <> 0 Then
				endX = (endY - intercept) / slope
			End If
		End If


		pixelX1 = CInt(startX * plot.Meta.Slope(plot.Meta.XAxisIndex) + plot.Meta.Intercept(plot.Meta.XAxisIndex))
		pixelX2 = CInt(endX * plot.Meta.Slope(plot.Meta.XAxisIndex) + plot.Meta.Intercept(plot.Meta.XAxisIndex))
		pixelY1 = CInt(startY * plot.Meta.Slope(plot.Meta.YAxisIndex) + plot.Meta.Intercept(plot.Meta.YAxisIndex))
		pixelY2 = CInt(endY * plot.Meta.Slope(plot.Meta.YAxisIndex) + plot.Meta.Intercept(plot.Meta.YAxisIndex))

		Select Case lineKind
			Case 52
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.DemingRegLine.Line, plot.Symbols, canvas)
			Case 28
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.RegLine.Line, plot.Symbols, canvas)
			Case 31
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.LinRegXY.Line, plot.Symbols, canvas)
			Case 32
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.OrthReg.Line, plot.Symbols, canvas)
			Case 29
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.RobRegM.Line, plot.Symbols, canvas)
			Case 30
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Diagonal, pixelX1, pixelY1, pixelX2, pixelY2, groupIndex, plot.RobRegQ.Line, plot.Symbols, canvas)
		End Select

	End Sub

	''' <summary>
	''' Draws one axis-parallel line at a position derived from the accumulator. Code 1 gives a
	''' vertical line at x = WordSpacing / ColumnCount spanning axis's range, and code 0 gives a
	''' horizontal line at y = TextScale / ColumnCount spanning the same range. Any other code draws
	''' nothing, and the single axis argument supplies the span in either direction.
	''' </summary>
	Friend Sub DrawAxisSegmentLine(ByVal lineDirection As Integer, ByVal groupIndex As Integer, ByVal accumulator As LegendStructures.GroupAccumulator, ByVal lineDef As LegendStructures.LineType, ByVal meta As LegendStructures.MetaType, ByVal axis As LegendStructures.AxisParmsType, ByVal symbols As LegendStructures.SymbolGroupsStructure, ByRef canvas As System.Drawing.Graphics)
		Dim firstPixel As Integer
		Dim secondPixel As Integer
		Dim thirdPixel As Integer
		Dim position As Double

		Select Case lineDirection

			Case 1
				' A ColumnCount of 0 or less places the line at 0 instead of dividing. For
				' example, WordSpacing 12 and ColumnCount 4 put the vertical line at x = 3.
				If (accumulator.ColumnCount > 0) Then
					position = accumulator.WordSpacing / CDbl(accumulator.ColumnCount)
				Else
					position = 0
				End If
				firstPixel = CInt(position * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
				secondPixel = CInt(axis.Ref.Minimum * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))

				thirdPixel = CInt(axis.Ref.Maximum * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))

				' The minimum end has iExtend(2) plus AddToStart added and the maximum end has
				' iExtend(3) plus AddToEnd subtracted. The horizontal case below uses iExtend(0)
				' and iExtend(1) with the reverse signs.
				secondPixel = secondPixel + (meta.iExtend(2) + lineDef.LineAddEnds.AddToStart)
				thirdPixel = thirdPixel - (meta.iExtend(3) + lineDef.LineAddEnds.AddToEnd)

				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Vertical, firstPixel, secondPixel, firstPixel, thirdPixel, groupIndex, lineDef.Line, symbols, canvas)
			Case 0
				If (accumulator.ColumnCount > 0) Then
					position = accumulator.TextScale / CDbl(accumulator.ColumnCount)
				Else
					position = 0
				End If
				firstPixel = CInt(axis.Ref.Minimum * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
				thirdPixel = CInt(axis.Ref.Maximum * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
				secondPixel = CInt(position * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))

				firstPixel = firstPixel - (meta.iExtend(0) + lineDef.LineAddEnds.AddToStart)
				thirdPixel = thirdPixel + (meta.iExtend(1) + lineDef.LineAddEnds.AddToEnd)
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Horizontal, firstPixel, secondPixel, thirdPixel, secondPixel, groupIndex, lineDef.Line, symbols, canvas)

		End Select
	End Sub
	''' <summary>
	''' Draws a horizontal line at the given data value across axis's range, lengthened by
	''' iExtend(0), iExtend(1) and the line's AddToStart and AddToEnd. Only lineDirection 0 draws
	''' anything. Unlike DrawExtraLines, the value is not passed through UnscaleValue and its pixel
	''' position is not checked against the plot area.
	''' </summary>
	Friend Sub DrawHorizontalLineAt( _
	 ByVal lineDirection As Integer, _
	 ByVal groupIndex As Integer, _
	 ByVal value As Double, _
	 ByVal lineDef As LegendStructures.LineType, _
	 ByVal meta As LegendStructures.MetaType, _
	 ByVal axis As LegendStructures.AxisParmsType, _
	 ByVal symbols As LegendStructures.SymbolGroupsStructure, ByRef canvas As System.Drawing.Graphics)

		Dim xStart As Integer
		Dim xEnd As Integer
		Dim yPosition As Integer
		Dim level As Double
		Select Case lineDirection
			Case 0
				level = value
				xStart = CInt(axis.Ref.Minimum * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
				xEnd = CInt(axis.Ref.Maximum * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
				yPosition = CInt(level * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))

				xStart = xStart - (meta.iExtend(0) + lineDef.LineAddEnds.AddToStart)
				xEnd = xEnd + (meta.iExtend(1) + lineDef.LineAddEnds.AddToEnd)
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Horizontal, xStart, yPosition, xEnd, yPosition, groupIndex, lineDef.Line, symbols, canvas)
		End Select

	End Sub

	''' <summary>
	''' Has the same body as DrawHorizontalLineAt, so both produce the same line for the same
	''' arguments.
	''' </summary>
	Friend Sub DrawHorizontalReferenceLine(ByVal lineDirection As Integer, ByVal groupIndex As Integer, ByVal value As Double, ByVal lineDef As LegendStructures.LineType, ByVal meta As LegendStructures.MetaType, ByVal axis As LegendStructures.AxisParmsType, ByVal symbols As LegendStructures.SymbolGroupsStructure, ByRef canvas As System.Drawing.Graphics)

		Dim xStart As Integer
		Dim xEnd As Integer
		Dim yPosition As Integer
		Dim level As Double
		Select Case lineDirection
			Case 0
				level = value
				xStart = CInt(axis.Ref.Minimum * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
				xEnd = CInt(axis.Ref.Maximum * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
				yPosition = CInt(level * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))

				xStart = xStart - (meta.iExtend(0) + lineDef.LineAddEnds.AddToStart)
				xEnd = xEnd + (meta.iExtend(1) + lineDef.LineAddEnds.AddToEnd)
				DrawDirectedLine(ZENDEZO.Enums._LineDirection.Horizontal, xStart, yPosition, xEnd, yPosition, groupIndex, lineDef.Line, symbols, canvas)

		End Select

	End Sub


	''' <summary>
	''' Draws each user segment that is active and has four numeric stored coordinates. The
	''' coordinates are converted with UnscaleValue using each axis's Scale and LogBaseId, mapped to
	''' pixels, and clipped to the plot area before drawing. Entries are read from index 1 to
	''' lineCount, so lines(0) is never used.
	''' </summary>
	Friend Sub DrawActiveLines(ByVal swapAxes As Boolean, ByVal lineCount As Integer, ByVal lines() As LegendStructures.ActiveLineStructure, ByVal meta As LegendStructures.MetaType, ByVal yAxis As LegendStructures.AxisParmsType, ByVal xAxis As LegendStructures.AxisParmsType, ByRef canvas As System.Drawing.Graphics)
		Dim plotArea As System.Drawing.RectangleF
		Dim index As Integer

		Dim savedClip As System.Drawing.RectangleF

		Dim areaLeft As Single
		Dim areaRight As Single
		Dim areaTop As Single
		Dim areaBottom As Single
		Dim areaHeight As Single
		Dim areaWidth As Single

		Dim clipResult As Integer
		Dim clipX1 As Integer
		Dim clipY1 As Integer
		Dim clipX2 As Integer
		Dim clipY2 As Integer


		' The current clip is saved here and restored after the loop, so drawing done after this
		' method is not limited to the plot rectangle.
		savedClip = canvas.ClipBounds

		' The rectangle bounds are derived through SpecialFunctions helpers from meta.AxisLoc
		' pairs (0, 1) for the horizontal extent and (3, 2) for the vertical extent. The same
		' bounds, converted with CInt, are later passed to ClipSegment.
		areaLeft = SpecialFunctions.CountCombinations(meta.AxisLoc(0), meta.AxisLoc(1))
		areaRight = SpecialFunctions.Add(meta.AxisLoc(0), meta.AxisLoc(1))
		areaTop = SpecialFunctions.CountCombinations(meta.AxisLoc(3), meta.AxisLoc(2))
		areaBottom = SpecialFunctions.Add(meta.AxisLoc(3), meta.AxisLoc(2))

		areaHeight = SpecialFunctions.Add(areaBottom - areaTop, 1.0F)
		areaWidth = SpecialFunctions.Add(areaRight - areaLeft, 1.0F)

		plotArea = New System.Drawing.RectangleF(areaLeft, areaTop, areaWidth, areaHeight)

		canvas.SetClip(plotArea)

		For index = 1 To lineCount
			If (lines(index).Active <> 0) Then
				Dim dataY1 As Double
				Dim dataY2 As Double

				' If any one of the four stored coordinates is not numeric, the whole segment is
				' skipped. After unscaling, a True result from AnyMissing also skips it.
				If IsNumeric(lines(index).Y12) Then
					If IsNumeric(lines(index).Y22) Then
						If IsNumeric(lines(index).X12) Then
							If IsNumeric(lines(index).X22) Then

								dataY1 = PlotFormFactory.UnscaleValue(lines(index).Y12, yAxis.Scale, yAxis.LogBaseId)
								dataY2 = PlotFormFactory.UnscaleValue(lines(index).Y22, yAxis.Scale, yAxis.LogBaseId)
								Dim dataX1 As Double
								Dim dataX2 As Double

								dataX1 = PlotFormFactory.UnscaleValue(lines(index).X12, xAxis.Scale, xAxis.LogBaseId)
								dataX2 = PlotFormFactory.UnscaleValue(lines(index).X22, xAxis.Scale, xAxis.LogBaseId)

								If AxisLabelRenderer.AnyMissing(dataX1, dataX2, dataY1, dataY2) = False Then

									Dim pixelX1 As Integer
									Dim pixelX2 As Integer
									Dim pixelY1 As Integer
									Dim pixelY2 As Integer

									' With swapAxes set, the Y pair goes through the Y-axis
									' transform into pixel X, and the X pair goes through the
									' X-axis transform into pixel Y.
									If swapAxes = True Then
										pixelX1 = CInt(dataY1 * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))
										pixelX2 = CInt(dataY2 * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))

										pixelY1 = CInt(dataX1 * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
										pixelY2 = CInt(dataX2 * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
									Else
										pixelY1 = CInt(dataY1 * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))
										pixelY2 = CInt(dataY2 * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))
										pixelX1 = CInt(dataX1 * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
										pixelX2 = CInt(dataX2 * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
									End If

									' ClipSegment returns an outcome code in clipResult together
									' with the clipped endpoints. Outcomes 0, 1 and 2 all draw the
									' clipped endpoints with 2 as the first argument, and any
									' other outcome draws nothing.
									PlotRenderer3.ClipSegment(pixelX1, pixelY1, pixelX2, pixelY2, CInt(areaLeft), CInt(areaTop), CInt(areaRight), CInt(areaBottom), clipResult, clipX1, clipY1, clipX2, clipY2)

									Select Case clipResult
										Case 0
											DrawGroupedSegment(2, clipX1, clipY1, clipX2, clipY2, lines(index).Line, canvas)
										Case 1
											DrawGroupedSegment(2, clipX1, clipY1, clipX2, clipY2, lines(index).Line, canvas)
										Case 2
											DrawGroupedSegment(2, clipX1, clipY1, clipX2, clipY2, lines(index).Line, canvas)
									End Select
								End If
							End If
						End If
					End If
				End If
			End If
		Next

		' Restores the clip saved before the loop.
		canvas.SetClip(savedClip)


	End Sub

	''' <summary>
	''' Draws a polyline in runs and ends a run wherever two consecutive points both have breakValue
	''' as their X coordinate (axisMode 0) or Y coordinate (axisMode 1). Other modes draw nothing.
	''' points is read from index 0 to pointCount, so it needs pointCount + 1 elements, and each run
	''' is passed to DrawSmoothPolyline with its highest index as the count.
	''' </summary>
	Friend Sub DrawBrokenPolyline(ByVal axisMode As Integer, ByVal breakValue As Integer, ByVal pointCount As Integer, ByVal points() As System.Drawing.Point, ByVal pen As System.Drawing.Pen, ByRef canvas As System.Drawing.Graphics)
		' The buffer has indices 0 to pointCount, enough to hold every point if no break occurs.
		' startIndex is never changed from 0.
		Dim segment(pointCount) As System.Drawing.Point
		Dim startIndex As Integer
		Dim currentIndex As Integer

		startIndex = 0
		currentIndex = 0

		Select Case axisMode
			Case 0
				Dim segmentLength As Integer = 0

				segment(startIndex).X = points(startIndex).X
				segment(startIndex).Y = points(startIndex).Y

				For pointIndex As Integer = 1 To pointCount

					currentIndex = currentIndex + 1
					segment(currentIndex).X = points(pointIndex).X
					segment(currentIndex).Y = points(pointIndex).Y

					segmentLength = currentIndex - startIndex

					' For example, X values 5, 6, B, B, 7 with breakValue B trigger a break at the
					' fourth point. The run 5, 6, B is trimmed to upper bound 2 and drawn, and a
					' new run then starts from that fourth point, so B, 7 is drawn by the final
					' flush below.
					If segment(currentIndex - 1).X = breakValue And segment(currentIndex).X = breakValue Then
						' Subtracting 1 drops the current point, which begins the next run, while
						' the previous break-coordinate point is kept as the end of this one.
						segmentLength = segmentLength - 1
						If segmentLength > 0 Then
							ReDim Preserve segment(segmentLength)
							DrawSmoothPolyline(segmentLength, segment, pen, canvas)
						End If

						' A new buffer is allocated because ReDim Preserve shrank the old one. The
						' current point then becomes index 0 of the next run.
						startIndex = 0
						currentIndex = 0
						ReDim segment(pointCount)

						segment(startIndex).X = points(pointIndex).X
						segment(startIndex).Y = points(pointIndex).Y
						segmentLength = 0
					End If
				Next

				' Draws the last run after the loop. A run that holds only one point has
				' segmentLength 0 and is not drawn.
				If segmentLength > 0 Then
					ReDim Preserve segment(segmentLength)
					DrawSmoothPolyline(segmentLength, segment, pen, canvas)
				End If
			Case 1
				Dim segmentLength As Integer = 0

				segment(startIndex).X = points(startIndex).X
				segment(startIndex).Y = points(startIndex).Y

				For pointIndex As Integer = 1 To pointCount

					currentIndex = currentIndex + 1
					segment(currentIndex).X = points(pointIndex).X
					segment(currentIndex).Y = points(pointIndex).Y

					segmentLength = currentIndex - startIndex

					' Applies the same break rule as mode 0, tested on Y coordinates.
					If segment(currentIndex - 1).Y = breakValue And segment(currentIndex).Y = breakValue Then
						segmentLength = segmentLength - 1
						If segmentLength > 0 Then
							ReDim Preserve segment(segmentLength)
							DrawSmoothPolyline(segmentLength, segment, pen, canvas)
						End If

						startIndex = 0
						currentIndex = 0
						ReDim segment(pointCount)

						segment(startIndex).X = points(pointIndex).X
						segment(startIndex).Y = points(pointIndex).Y
						segmentLength = 0
					End If
				Next

				If segmentLength > 0 Then
					ReDim Preserve segment(segmentLength)
					DrawSmoothPolyline(segmentLength, segment, pen, canvas)
				End If
		End Select

	End Sub


	''' <summary>
	''' Draws the extra reference lines that are active and whose LineDirection matches the
	''' lineDirection argument, so one call draws lines of a single direction. addEnds is indexed in
	''' parallel with lines, and both are read from index 1 to lineCount.
	''' </summary>
	Friend Sub DrawExtraLines(ByVal lineDirection As Integer, ByVal meta As LegendStructures.MetaType, ByVal lineCount As Integer, ByVal lines() As LegendStructures.ExtraLineStructure, ByVal addEnds() As LegendStructures.LineAddEndsType, ByVal yAxis As LegendStructures.AxisParmsType, ByVal xAxis As LegendStructures.AxisParmsType, ByRef canvas As System.Drawing.Graphics)

		Dim index As Integer
		Dim yMinimum As Double
		Dim yMaximum As Double
		Dim xValue As Double
		Dim yStart As Integer
		Dim yEnd As Integer
		Dim xPosition As Integer
		Dim xMinimum As Double
		Dim xMaximum As Double
		Dim yValue As Double
		Dim xStart As Integer
		Dim xEnd As Integer
		Dim yPosition As Integer

		For index = 1 To lineCount
			If lines(index).Active <> 0 And lines(index).LineDirection = lineDirection Then
				Select Case lines(index).LineDirection
					' Code 3 draws a vertical line at the unscaled X value spanning the Y axis
					' range. Its ends are offset with the same signs as in DrawAxisSegmentLine,
					' using iExtend(2), iExtend(3) and the line's own AddToStart and AddToEnd.
					Case 3
						yMinimum = yAxis.Ref.Minimum
						yMaximum = yAxis.Ref.Maximum
						If AxisLabelRenderer.AnyMissing(yMinimum, yMaximum) = False Then
							yStart = CInt(yMinimum * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))
							yEnd = CInt(yMaximum * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))
							yStart = yStart + (meta.iExtend(2) + addEnds(index).AddToStart)
							yEnd = yEnd - (meta.iExtend(3) + addEnds(index).AddToEnd)

							xValue = PlotFormFactory.UnscaleValue(lines(index).Value, xAxis.Scale, xAxis.LogBaseId)

							' An unscaled value equal to -1.7E+308 is not drawn. Otherwise the
							' line is drawn only if its pixel X passes IsInRange against
							' AxisLoc(0) and AxisLoc(1).
							If xValue <> -1.7E+308 Then
								xPosition = CInt(xValue * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
								If GeometryMath.IsInRange(xPosition, meta.AxisLoc(0), meta.AxisLoc(1)) Then
									DrawGroupedSegment(3, xPosition, yStart, xPosition, yEnd, lines(index).Line, canvas)
								End If
							End If
						End If

					' Code 5 draws a horizontal line at the unscaled Y value spanning the X axis
					' range, with the ends lengthened by iExtend(0), iExtend(1) and the line's
					' offsets.
					Case 5
						yValue = PlotFormFactory.UnscaleValue(lines(index).Value, yAxis.Scale, yAxis.LogBaseId)
						xMinimum = xAxis.Ref.Minimum
						xMaximum = xAxis.Ref.Maximum
						If AxisLabelRenderer.AnyMissing(yValue, xMinimum, xMaximum) = False Then
							yPosition = CInt(yValue * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex))
							xStart = CInt(xMinimum * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))
							xEnd = CInt(xMaximum * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex))

							xStart = xStart - (meta.iExtend(0) + addEnds(index).AddToStart)
							xEnd = xEnd + (meta.iExtend(1) + addEnds(index).AddToEnd)

							' The pixel Y is tested against AxisLoc(3) and AxisLoc(2), the same
							' pair DrawActiveLines uses for the vertical extent of its clip
							' rectangle.
							If GeometryMath.IsInRange(yPosition, meta.AxisLoc(3), meta.AxisLoc(2)) Then
								DrawGroupedSegment(5, xStart, yPosition, xEnd, yPosition, lines(index).Line, canvas)
							End If
						End If

				End Select
			End If
		Next


	End Sub

End Module
End Namespace
