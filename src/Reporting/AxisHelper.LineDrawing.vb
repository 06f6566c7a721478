' Draws chart lines onto a GDI+ Graphics: axis-aligned or free segments, clipped polylines and
' curves, closed ellipse outlines and three-leg elbow connectors. Most entry points only resolve a
' LineStructure from group structures through GetLineFormat or ResolveLineFormat, then forward the
' coordinates to a core routine such as DrawLineSegment, DrawClippedLine or DrawFilledGroup. The
' "horizontal" variants swap each point's X and Y and pass the line type through
' AxisScaling.SwapLineEndType before reaching the shared core. The clipping paths let
' ClipPointSeries or ClipDoubleSeries split the input against the axis positions in MetaType, and
' they read the resulting segments from index 1. Each routine that creates its own pen hands it to
' DrawStyledLine before drawing and disposes it at the end.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module AxisHelper

	''' <summary>
	''' Resolves the group's format and passes it with both corner points straight to
	''' DrawFilledEllipse, with no plot-area test; DrawClippedGroupLine is the variant that checks
	''' the plot rectangle first.
	''' </summary>
	Friend Sub DrawGroupLine(ByVal groupIndex As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal startPoint As System.Drawing.Point, ByVal endPoint As System.Drawing.Point, ByRef canvas As System.Drawing.Graphics)

		DrawFilledEllipse(GetLineFormat(groupIndex, lineGroups), startPoint, endPoint, canvas)

	End Sub

	''' <summary>
	''' Fills points with pointCount positions on an ellipse inscribed in the box spanned by the two
	''' corners, centred on the box midpoint. Example: corners (10,20) and (30,60) give radii 10 and
	''' 20, centre (20,40), and a first point of (30,40) at angle 0. Rotation is fixed at zero, so
	''' the rotation terms reduce to plain cos and sin of the angle.
	''' </summary>
	Private Sub ComputeArcPoints(ByVal startPoint As Point, ByVal endPoint As Point, ByRef pointCount As Integer, ByRef points As Point(), ByRef bounds As LegendStructures.XYMinMaxType)

		Dim pointIndex As Integer

		Dim cosRotation As Double, cosAngle As Double, angle As Double, angleStep As Double

		Dim radiusX As Double = Math.Abs((endPoint.X - startPoint.X)) / 2.0#
		Dim radiusY As Double = Math.Abs((endPoint.Y - startPoint.Y)) / 2.0#
		Dim radians As Double, rotation As Double
		' The sign lets the centre be reached from startPoint whichever corner is lower: +1 when
		' the end lies further down the screen, otherwise -1, including equal Y values where the Y
		' radius is zero anyway.
		Dim direction As Double = If(endPoint.Y > startPoint.Y, 1, -1)

		rotation = 0.0#

		cosRotation = Math.Cos(rotation)
		Dim sinRotation As Double = Math.Sin(rotation)

		angle = 0.0#
		' With 200 points the step is 360/199, about 1.81 degrees, so the 198 interior points run
		' up to roughly 358.2 degrees.
		angleStep = 360.0# / (pointCount - 1)

		ReDim points(pointCount - 1)

		For pointIndex = 1 To pointCount
			' The first and last points both use angle zero, so the last repeats the first and the
			' outline closes.
			If pointIndex = 1 Or pointIndex = pointCount Then
				angle = 0.0#
			Else
				angle += angleStep
			End If
			radians = (angle * 3.14159265358979) / 180
			cosAngle = System.Math.Cos(radians)
			Dim sinAngle As Double = System.Math.Sin(radians)
			Dim pointX As Double = Math.Min(startPoint.X, endPoint.X) + radiusX + (radiusX * cosAngle * cosRotation - radiusY * sinAngle * sinRotation)
			Dim pointY As Double = startPoint.Y + direction * radiusY + (radiusX * cosAngle * sinRotation + radiusY * sinAngle * cosRotation)
			' Coordinates are rounded by CInt before being stored through ChartRenderer2.SetPoint,
			' which also receives bounds.
			ChartRenderer2.SetPoint(points(pointIndex - 1), False, CInt(pointX), CInt(pointY), bounds)
		Next pointIndex

	End Sub

	''' <summary>
	''' Draws the ellipse directly when both corners lie inside the plot rectangle; otherwise it
	''' builds a 200-point outline and sends it with meta through DrawPointSeries.
	''' </summary>
	Friend Sub DrawClippedLine(ByVal lineFormat As LegendStructures.LineStructure, ByVal startPoint As System.Drawing.Point, ByVal endPoint As System.Drawing.Point, ByVal meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		Dim plotArea As System.Drawing.RectangleF, loVert, hiVert, loHort As Integer

		loVert = meta.AxisLoc(meta.LoVert)
		hiVert = meta.AxisLoc(meta.HiVert)

		loHort = meta.AxisLoc(meta.LoHort)
		Dim hiHort As Integer = meta.AxisLoc(meta.HiHort)

		' Left edge and width come from the vertical axis positions, top edge and height from the
		' horizontal ones, with HiHort as the top. If HiVert lies left of LoVert or LoHort above
		' HiHort, the size is negative, Contains never succeeds and every call takes the
		' point-series branch.
		plotArea = New RectangleF(loVert, hiHort, (hiVert - loVert), (loHort - hiHort))

		' RectangleF.Contains excludes the right and bottom edges, so a corner exactly on HiVert
		' or LoHort counts as outside.
		If (plotArea.Contains(startPoint) And plotArea.Contains(endPoint)) Then

			DrawFilledEllipse(lineFormat, startPoint, endPoint, canvas)

		Else

			Dim arcPointCount As Integer = 200

			Dim arcPoints() As Point = Nothing
			Dim arcBounds As LegendStructures.XYMinMaxType = Nothing

			ComputeArcPoints(startPoint, endPoint, arcPointCount, arcPoints, arcBounds)
			' Passes 199, one less than the points generated; the 200th point duplicates the
			' first.
			DrawPointSeries(0, lineFormat, arcPointCount - 1, arcPoints, arcBounds, meta, canvas)

		End If

	End Sub

	Friend Sub DrawClippedGroupLine(ByVal groupIndex As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal startPoint As System.Drawing.Point, ByVal endPoint As System.Drawing.Point, ByVal meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		DrawClippedLine(GetLineFormat(groupIndex, lineGroups), startPoint, endPoint, meta, canvas)

	End Sub

	''' <summary>
	''' Clips the series against the axes, then draws every surviving segment with one pen: a
	''' cardinal curve for lineType 0, a straight polyline for 1, nothing for any other value. Fewer
	''' than two points returns before a pen is created.
	''' </summary>
	Friend Sub DrawSpline(ByVal lineType As Integer, ByVal pointCount As Integer, ByVal xValues() As Double, ByVal yValues() As Double, ByVal lineFormat As LegendStructures.LineStructure, ByVal meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		Dim seriesIndex As Integer

		If (pointCount <= 1) Then Return

		Dim linePoints As LegendStructures.LinePointsStructure

		Dim linePen As System.Drawing.Pen

		Dim clipped As ClipResult = Nothing

		ClipDoubleSeries(pointCount, xValues, yValues, meta, clipped)

		' The box handed to DrawStyledLine combines the clipped Bounds with axis positions 0 to 3
		' through SpecialFunctions helpers; X1, Y1, X2 and Y2 are copies of it.
		linePoints.BX1 = SpecialFunctions.Add(clipped.Bounds.XMin, SpecialFunctions.CountCombinations(meta.AxisLoc(0), meta.AxisLoc(1)))
		linePoints.BY1 = SpecialFunctions.Add(clipped.Bounds.YMin, SpecialFunctions.CountCombinations(meta.AxisLoc(3), meta.AxisLoc(2)))
		linePoints.BX2 = SpecialFunctions.CountCombinations(clipped.Bounds.XMax, SpecialFunctions.Add(meta.AxisLoc(0), meta.AxisLoc(1)))
		linePoints.BY2 = SpecialFunctions.CountCombinations(clipped.Bounds.YMax, SpecialFunctions.Add(meta.AxisLoc(3), meta.AxisLoc(2)))

		linePoints.X1 = linePoints.BX1
		linePoints.X2 = linePoints.BX2
		linePoints.Y1 = linePoints.BY1
		linePoints.Y2 = linePoints.BY2

		linePen = New Pen(Color.Black, 1)

		' Style code 2 is used for every spline. The cap changes in the loop come after this call,
		' so for a split series they are what the pen ends up with.
		DrawStyledLine(2, lineFormat, linePoints, linePen)

		' Antialiasing is set on the shared Graphics and not restored, so later drawing on this
		' canvas inherits it.
		canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

		For seriesIndex = 1 To clipped.SeriesCount

			' When clipping splits the line, only the outer ends keep arrows: piece 1 gets the
			' begin arrow and a blank end cap, the last piece a blank start cap and the end arrow.
			' Piece 2 blanks both caps; pieces 3 to the second-to-last match no branch and inherit
			' those blank caps, because the pen keeps its state between iterations. With exactly
			' two pieces, piece 2 matches the last-piece branch first.
			If (clipped.SeriesCount > 1) Then

				If (seriesIndex = 1) Then
					PlotRenderer3.ApplyLineCap(0, lineFormat.Style.BeginArrow, linePen)
					' A custom cap built from an empty path leaves no arrowhead at a break made by
					' clipping.
					linePen.CustomEndCap = New Drawing2D.CustomLineCap(Nothing, New Drawing2D.GraphicsPath(Drawing2D.FillMode.Winding))
				ElseIf (seriesIndex = clipped.SeriesCount) Then
					linePen.CustomStartCap = New Drawing2D.CustomLineCap(Nothing, New Drawing2D.GraphicsPath(Drawing2D.FillMode.Winding))
					PlotRenderer3.ApplyLineCap(1, lineFormat.Style.EndArrow, linePen)
				ElseIf (seriesIndex = 2) Then
					linePen.CustomStartCap = New Drawing2D.CustomLineCap(Nothing, New Drawing2D.GraphicsPath(Drawing2D.FillMode.Winding))
					linePen.CustomEndCap = New Drawing2D.CustomLineCap(Nothing, New Drawing2D.GraphicsPath(Drawing2D.FillMode.Winding))
				End If

			End If

			' A single-point segment is skipped, since a line needs two points.
			If (clipped.Series(seriesIndex).PointCount > 1) Then

				Select Case lineType

					Case 0 'Curve Line

						' Exceptions are swallowed per segment, so one failing segment does not
						' stop the remaining ones from drawing.
						Try
							canvas.DrawCurve(linePen, clipped.Series(seriesIndex).Points)
						Catch curveError As Exception
						End Try

					Case 1 'Normal Line

						Try
							canvas.DrawLines(linePen, clipped.Series(seriesIndex).Points)
						Catch lineError As Exception
						End Try

				End Select

			End If

		Next seriesIndex

		linePen.Dispose()

	End Sub

	''' <summary>
	''' Despite the name, this draws a straight segment: DrawSpline gets lineType 1 (DrawLines) and
	''' a count of 2. The arrays hold a zero at index 0 and the real points at indexes 1 and 2.
	''' </summary>
	Friend Sub DrawQuadraticCurve(ByVal xStart As Double, ByVal xEnd As Double, ByVal yStart As Double, ByVal yEnd As Double, ByVal lineFormat As LegendStructures.LineStructure, ByVal meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		Dim xValues() As Double, yValues() As Double

		xValues = {0.0#, xStart, xEnd}
		yValues = {0.0#, yStart, yEnd}

		DrawSpline(1, 2, xValues, yValues, lineFormat, meta, canvas)

	End Sub

	''' <summary>
	''' lineType is never read; the points are drawn as antialiased straight lines with the caller's
	''' pen, which the caller still owns.
	''' </summary>
	Friend Sub DrawSmoothPolyline(ByVal lineType As Integer, ByVal points As System.Drawing.Point(), ByVal linePen As System.Drawing.Pen, ByRef canvas As System.Drawing.Graphics)

		canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

		canvas.DrawLines(linePen, points)

	End Sub

	''' <summary>
	''' Clips the points against meta, passing lineType on to ClipPointSeries, and draws each
	''' segment of two or more points with the caller's pen, which this method neither styles nor
	''' disposes.
	''' </summary>
	Friend Sub DrawPolylineGroups(ByVal lineType As Integer, ByVal points As Point(), ByVal linePen As Pen, ByVal meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		Dim seriesIndex As Integer

		canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

		Dim clipped As ClipResult = Nothing

		ClipPointSeries(lineType, points, meta, clipped)

		For seriesIndex = 1 To clipped.SeriesCount

			If (clipped.Series(seriesIndex).PointCount > 1) Then

				canvas.DrawLines(linePen, clipped.Series(seriesIndex).Points)

			End If

		Next seriesIndex

	End Sub

	''' <summary>
	''' Puts axis-aligned segments into a fixed direction, styles a new pen through DrawStyledLine
	''' and draws one antialiased line. Type 16 is replaced by style 2 and skips the reordering.
	''' </summary>
	Friend Sub DrawLineSegment(ByVal lineType As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineFormat As LegendStructures.LineStructure, ByRef canvas As System.Drawing.Graphics)

		Dim styleType As Integer

		Dim linePoints As LegendStructures.LinePointsStructure

		Dim linePen As Pen = New Pen(Color.Black, 1)

		Dim deltaX As Single = Math.Abs(x1 - x2)
		Dim deltaY As Single = Math.Abs(y1 - y2)

		Dim startX As Single = x1
		Dim endX As Single = x2
		Dim startY As Single = y1
		Dim endY As Single = y2

		styleType = lineType

		Select Case styleType

			Case 16

				styleType = 2

			Case Else

				' Vertical segments are drawn from the larger Y to the smaller, upward on screen:
				' (5,10)-(5,40) becomes start Y 40, end Y 10. A zero-length segment also lands
				' here.
				If (x1 = x2) Then 'if same x

					If (y1 > y2) Then

						startY = y1
						endY = y2

					Else

						startY = y2
						endY = y1

					End If

				ElseIf (y1 = y2) Then ' if same y

					' Horizontal segments are drawn left to right; diagonal segments keep the
					' caller's order.
					If (x1 < x2) Then

						startX = x1
						endX = x2

					Else
						startX = x2
						endX = x1
					End If

				End If

		End Select

		' Any negative coordinate skips both styling and drawing; the pen is still disposed below.
		If (startX >= 0 And endX >= 0 And startY >= 0 And endY >= 0) Then

			linePoints.BX1 = startX
			linePoints.BY1 = startY
			linePoints.BX2 = endX
			linePoints.BY2 = endY

			linePoints.X1 = startX
			linePoints.X2 = endX
			linePoints.Y1 = startY
			linePoints.Y2 = endY

			DrawStyledLine(styleType, lineFormat, linePoints, linePen)

			canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
			canvas.DrawLine(linePen, startX, startY, endX, endY)

		End If

		linePen.Dispose()

	End Sub

	''' <summary>
	''' Lets callers give coordinates in a transposed frame: when horizontal, each point's X and Y
	''' swap and the type goes through AxisScaling.SwapLineEndType. Example: (3,50) to (3,90)
	''' becomes (50,3) to (90,3), which DrawLineSegment keeps left to right.
	''' </summary>
	Friend Sub DrawFlippableSegment(ByVal isHorizontal As Boolean, ByVal lineType As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineFormat As LegendStructures.LineStructure, ByRef canvas As System.Drawing.Graphics)

		Dim horizontalFlag As Boolean = True

		Dim segmentType As Integer = Nothing
		Dim startX As Integer = Nothing
		Dim endX As Integer = Nothing
		Dim startY As Integer = Nothing
		Dim endY As Integer = Nothing

		Select Case isHorizontal

			Case False 'vertical

				startX = x1
				startY = y1
				endX = x2
				endY = y2

				segmentType = lineType

			' horizontalFlag is True, so the two cases together cover both Boolean values.
			Case horizontalFlag ' horizontal

				startX = y1
				startY = x1
				endX = y2
				endY = x2

				segmentType = AxisScaling.SwapLineEndType(lineType)

		End Select

		DrawLineSegment(segmentType, startX, startY, endX, endY, lineFormat, canvas)

	End Sub

	''' <summary>
	''' Resolves the format for the given group and draws one segment; the copies into locals change
	''' nothing.
	''' </summary>
	Friend Sub DrawGroupedSegment(ByVal groupIndex As Integer, ByVal lineType As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef canvas As System.Drawing.Graphics)

		Dim segmentType As Integer
		Dim startX As Integer
		Dim startY As Integer
		Dim endX As Integer
		Dim endY As Integer

		segmentType = lineType
		startX = x1
		startY = y1
		endX = x2
		endY = y2

		Dim lineFormat As LegendStructures.LineStructure = GetLineFormat(groupIndex, lineGroups)

		DrawLineSegment(segmentType, startX, startY, endX, endY, lineFormat, canvas)

	End Sub

	''' <summary>
	''' Like the overload above, but the format comes from GetLineFormat on lineGroups alone.
	''' </summary>
	Friend Sub DrawGroupedSegment(ByVal lineType As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef canvas As System.Drawing.Graphics)

		Dim segmentType As Integer
		Dim startX As Integer
		Dim startY As Integer
		Dim endX As Integer
		Dim endY As Integer

		segmentType = lineType
		startX = x1
		startY = y1
		endX = x2
		endY = y2


		Dim lineFormat As LegendStructures.LineStructure = GetLineFormat(lineGroups)

		DrawLineSegment(segmentType, startX, startY, endX, endY, lineFormat, canvas)

	End Sub

	''' <summary>
	''' Group-indexed format plus DrawFlippableSegment, so the horizontal flag swaps coordinates
	''' before drawing.
	''' </summary>
	Friend Sub DrawFlippedGroupSegment(ByVal isHorizontal As Boolean, ByVal lineType As Integer, ByVal groupIndex As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef canvas As System.Drawing.Graphics)

		Dim horizontal As Boolean
		Dim segmentType As Integer
		Dim startX As Integer
		Dim startY As Integer
		Dim endX As Integer
		Dim endY As Integer

		horizontal = isHorizontal
		segmentType = lineType
		startX = x1
		startY = y1
		endX = x2
		endY = y2

		Dim lineFormat As LegendStructures.LineStructure = GetLineFormat(groupIndex, lineGroups)

		DrawFlippableSegment(horizontal, segmentType, startX, startY, endX, endY, lineFormat, canvas)

	End Sub

	''' <summary>
	''' The direction enum goes where DrawLineSegment expects an Integer line type, through the
	''' implicit conversion Option Strict Off allows; its numeric value is what gets tested against
	''' 16. The format is resolved from line and symbol groups.
	''' </summary>
	Friend Sub DrawDirectedLine(ByVal direction As ZENDEZO.Enums._LineDirection, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal groupIndex As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef symbolGroups As LegendStructures.SymbolGroupsStructure, ByRef canvas As System.Drawing.Graphics)

		Dim lineDirection As ZENDEZO.Enums._LineDirection
		Dim startX As Integer
		Dim startY As Integer
		Dim endX As Integer
		Dim endY As Integer

		lineDirection = direction
		startX = x1
		startY = y1
		endX = x2
		endY = y2

		Dim lineFormat As LegendStructures.LineStructure = ResolveLineFormat(groupIndex, lineGroups, symbolGroups)

		DrawLineSegment(lineDirection, startX, startY, endX, endY, lineFormat, canvas)

	End Sub

	''' <summary>
	''' Same flow without a group index: ResolveLineFormat gets only the line and symbol groups.
	''' </summary>
	Friend Sub DrawDirectedLine(ByVal direction As ZENDEZO.Enums._LineDirection, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef symbolGroups As LegendStructures.SymbolGroupsStructure, ByRef canvas As System.Drawing.Graphics)

		Dim lineDirection As ZENDEZO.Enums._LineDirection
		Dim startX As Integer
		Dim startY As Integer
		Dim endX As Integer
		Dim endY As Integer

		lineDirection = direction
		startX = x1
		startY = y1
		endX = x2
		endY = y2

		Dim lineFormat As LegendStructures.LineStructure = ResolveLineFormat(lineGroups, symbolGroups)

		DrawLineSegment(lineDirection, startX, startY, endX, endY, lineFormat, canvas)

	End Sub

	''' <summary>
	''' Like DrawDirectedLine, but the format is resolved from two LineGroupsStructure values.
	''' </summary>
	Friend Sub DrawDirectedGroupLine(ByVal direction As ZENDEZO.Enums._LineDirection, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal groupIndex As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef otherLineGroups As LegendStructures.LineGroupsStructure, ByRef canvas As System.Drawing.Graphics)

		Dim lineDirection As ZENDEZO.Enums._LineDirection
		Dim startX As Integer
		Dim startY As Integer
		Dim endX As Integer
		Dim endY As Integer

		lineDirection = direction
		startX = x1
		startY = y1
		endX = x2
		endY = y2

		Dim lineFormat As LegendStructures.LineStructure = ResolveLineFormat(groupIndex, lineGroups, otherLineGroups)

		DrawLineSegment(lineDirection, startX, startY, endX, endY, lineFormat, canvas)

	End Sub

	Friend Sub DrawDirectedGroupLine(ByVal direction As ZENDEZO.Enums._LineDirection, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef otherLineGroups As LegendStructures.LineGroupsStructure, ByRef canvas As System.Drawing.Graphics)

		Dim lineDirection As ZENDEZO.Enums._LineDirection
		Dim startX As Integer
		Dim startY As Integer
		Dim endX As Integer
		Dim endY As Integer

		lineDirection = direction
		startX = x1
		startY = y1
		endX = x2
		endY = y2

		Dim lineFormat As LegendStructures.LineStructure = ResolveLineFormat(lineGroups, otherLineGroups)

		DrawLineSegment(lineDirection, startX, startY, endX, endY, lineFormat, canvas)

	End Sub

	''' <summary>
	''' Writes groupIndex into lineGroups.Grp before delegating; lineGroups is ByRef, so the
	''' caller's structure keeps that group after return.
	''' </summary>
	Friend Sub DrawFilledGroup(ByVal direction As ZENDEZO.Enums._LineDirection, ByVal groupIndex As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef fillGroups As LegendStructures.FillGroupsStructure, ByRef secondFillGroups As LegendStructures.FillGroupsStructure, ByRef meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		lineGroups.Grp = groupIndex

		DrawFilledGroup(direction, x1, y1, x2, y2, lineGroups, fillGroups, secondFillGroups, meta, canvas)

	End Sub

	''' <summary>
	''' Same group-selection side effect, for the form without a second fill group.
	''' </summary>
	Friend Sub DrawFilledGroup(ByVal direction As ZENDEZO.Enums._LineDirection, ByVal groupIndex As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef fillGroups As LegendStructures.FillGroupsStructure, ByRef meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		lineGroups.Grp = groupIndex

		DrawFilledGroup(direction, x1, y1, x2, y2, lineGroups, fillGroups, meta, canvas)

	End Sub

	''' <summary>
	''' Clips the segment against meta and draws only when exactly one piece with two or more points
	''' remains, using that piece's first two points. Any other outcome, such as zero pieces, draws
	''' nothing.
	''' </summary>
	Friend Sub DrawFilledGroup(ByVal direction As ZENDEZO.Enums._LineDirection, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef fillGroups As LegendStructures.FillGroupsStructure, ByRef secondFillGroups As LegendStructures.FillGroupsStructure, ByRef meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		Dim endPoints As System.Drawing.Point()

		Dim clipped As ClipResult = Nothing
		Dim segments As PointSegment()
		Dim segmentIndex As Integer
		Dim lineFormat As LegendStructures.LineStructure
		endPoints = New System.Drawing.Point() {New System.Drawing.Point(x1, y1), New System.Drawing.Point(x2, y2)}
		' Type 1 is given to ClipPointSeries whatever the direction; direction only reaches
		' DrawLineSegment.
		ClipPointSeries(1, endPoints, meta, clipped)

		If (clipped.SeriesCount = 1) Then
			segments = clipped.Series
			segmentIndex = 1
			If (segments(segmentIndex).PointCount > 1) Then
				' The format is looked up only once there is something to draw.
				lineFormat = GetLineFormat(lineGroups, fillGroups, secondFillGroups)
				DrawLineSegment(direction, segments(segmentIndex).Points(0).X, segments(segmentIndex).Points(0).Y, segments(segmentIndex).Points(1).X, segments(segmentIndex).Points(1).Y, lineFormat, canvas)
			End If
		End If
	End Sub

	''' <summary>
	''' Like the overload above, but the format comes from the line groups and one fill group.
	''' </summary>
	Friend Sub DrawFilledGroup(ByVal direction As ZENDEZO.Enums._LineDirection, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef fillGroups As LegendStructures.FillGroupsStructure, ByRef meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		Dim endPoints As System.Drawing.Point()

		Dim clipped As ClipResult = Nothing
		Dim segments As PointSegment()
		Dim segmentIndex As Integer
		Dim lineFormat As LegendStructures.LineStructure
		endPoints = New System.Drawing.Point() {New System.Drawing.Point(x1, y1), New System.Drawing.Point(x2, y2)}
		ClipPointSeries(1, endPoints, meta, clipped)

		If (clipped.SeriesCount = 1) Then
			segments = clipped.Series
			segmentIndex = 1
			If (segments(segmentIndex).PointCount > 1) Then
				lineFormat = GetLineFormat(lineGroups, fillGroups)
				DrawLineSegment(direction, segments(segmentIndex).Points(0).X, segments(segmentIndex).Points(0).Y, segments(segmentIndex).Points(1).X, segments(segmentIndex).Points(1).Y, lineFormat, canvas)
			End If
		End If
	End Sub

	''' <summary>
	''' Vertical input goes straight to DrawFilledGroup; horizontal input swaps X and Y in each
	''' point and runs its type through SwapLineEndType, so clipping against meta works on the
	''' swapped coordinates. Both paths use the group-indexed overload, which leaves lineGroups.Grp
	''' set to groupIndex.
	''' </summary>
	Friend Sub DrawConditionalFill(ByVal isHorizontal As Boolean, ByVal lineType As Integer, ByVal groupIndex As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef fillGroups As LegendStructures.FillGroupsStructure, ByRef meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		Dim horizontalFlag As Boolean = True

		Dim swappedType As Integer

		If (isHorizontal = False) Then 'vertical

			DrawFilledGroup(lineType, groupIndex, x1, y1, x2, y2, lineGroups, fillGroups, meta, canvas)

		ElseIf (isHorizontal = horizontalFlag) Then ' horizontal

			swappedType = AxisScaling.SwapLineEndType(lineType)

			DrawFilledGroup(swappedType, groupIndex, y1, x1, y2, x2, lineGroups, fillGroups, meta, canvas)

		End If

	End Sub

	''' <summary>
	''' Same as above, with the second fill group passed on to the format lookup.
	''' </summary>
	Friend Sub DrawConditionalFill(ByVal isHorizontal As Boolean, ByVal lineType As Integer, ByVal groupIndex As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByRef lineGroups As LegendStructures.LineGroupsStructure, ByRef fillGroups As LegendStructures.FillGroupsStructure, ByRef secondFillGroups As LegendStructures.FillGroupsStructure, ByRef meta As LegendStructures.MetaType, ByRef canvas As System.Drawing.Graphics)

		Dim horizontalFlag As Boolean = True

		Dim swappedType As Integer

		If (isHorizontal = False) Then 'vertical

			DrawFilledGroup(lineType, groupIndex, x1, y1, x2, y2, lineGroups, fillGroups, secondFillGroups, meta, canvas)

		ElseIf (isHorizontal = horizontalFlag) Then ' horizontal

			swappedType = AxisScaling.SwapLineEndType(lineType)

			DrawFilledGroup(swappedType, groupIndex, y1, x1, y2, x2, lineGroups, fillGroups, secondFillGroups, meta, canvas)

		End If

	End Sub

	''' <summary>
	''' Draws a three-leg elbow: across at startY from startX to stepX, along stepX to endY, then
	''' across to endX. Example: startY 10, endY 50, stepX 100, startX 20, endX 180 give the points
	''' (20,10), (100,10), (100,50), (180,50).
	''' </summary>
	Friend Sub DrawRectangleOutline(ByVal startY As Integer, ByVal endY As Integer, ByVal stepX As Integer, ByVal startX As Integer, ByVal endX As Integer, ByRef lineFormat As LegendStructures.LineStructure, ByRef canvas As System.Drawing.Graphics)

		Dim linePoints As LegendStructures.LinePointsStructure

		Dim edgeLow As Integer, sideLow As Integer

		Dim linePen As Pen = New Pen(Color.Black, 1)

		' The styling box is built through SpecialFunctions helpers, with the Y pair feeding the
		' BX fields and the three X values feeding the BY fields.
		Dim edgeSpan As Integer = Math.Abs(endY - startY)
		Dim sideSpan As Integer = SpecialFunctions.Add(Math.Abs(startX - stepX), Math.Abs(startX - endX))

		edgeLow = SpecialFunctions.CountCombinations(startY, endY)
		sideLow = SpecialFunctions.CountCombinations(stepX, startX, endX)

		linePoints.BX1 = edgeLow
		linePoints.BY1 = sideLow
		linePoints.BX2 = edgeLow + edgeSpan
		linePoints.BY2 = sideLow + sideSpan

		linePoints.X1 = linePoints.BX1
		linePoints.X2 = linePoints.BX2
		linePoints.Y1 = linePoints.BY1
		linePoints.Y2 = linePoints.BY2

		' A zero or negative width draws nothing. The pen is still disposed below.
		If (lineFormat.Style.Width > 0) Then

			Dim capInset As Single
			Dim savedWidth As Integer = lineFormat.Style.Width

			DrawStyledLine(5, lineFormat, linePoints, linePen)

			If (lineFormat.Style.EndArrow = 0 And lineFormat.Style.BeginArrow = 0) Then
				capInset = lineFormat.Style.Width / 2
			Else
				capInset = 0.0#
			End If

			canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
			' Restores the width read before DrawStyledLine; lineFormat is ByRef, so the caller's
			' structure keeps the width it came in with even if that call changed it.
			lineFormat.Style.Width = savedWidth

			Dim fromY As Single = startY
			Dim toY As Single = endY
			Dim atX As Single = stepX
			Dim fromX As Single = startX
			Dim toX As Single = endX

			' DrawSmoothPolyline ignores its type argument, so the 3 has no effect; the pen stays
			' owned here and is disposed after the call.
			DrawSmoothPolyline(3, New Point() {New Point(CInt(fromX), CInt(fromY)), New Point(CInt(atX), CInt(fromY)), New Point(CInt(atX), CInt(toY)), New Point(CInt(toX), CInt(toY))}, linePen, canvas)

		End If

		linePen.Dispose()

	End Sub

End Module
End Namespace
