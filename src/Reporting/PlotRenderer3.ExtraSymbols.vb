' Part of the PlotRenderer3 module with helpers for drawing plot extras. ComputeSigmaPoints fills
' two arrays with a lower and upper curve around a fitted straight line; callers then draw them.
' DrawRegressionLine maps two data points to pixels, extends the line across the axis range, clips
' it to the plot rectangle and draws one segment. The four DrawExtra*Symbols routines are
' identical apart from the plot type: each converts every active, valid extra symbol to pixels and
' draws it only if it lies inside the axis frame. The remaining helpers build line segments, place
' a pair of label coordinates and parse text with fallbacks.
Imports Reporting.LegendStructures
Imports Reporting.GroupSequentialPlotSetup
Imports Reporting.PlotTypes
Imports Reporting.PlotPresets

Namespace Reporting
Partial Module PlotRenderer3


    ''' <summary>
    ''' Fills lower and upper, indexed 1 to count, with a band around a line whose intercept is
    ''' stats.PageWidth and slope is stats.PageHeight; PageCount 0 uses intercept plus slope and
    ''' PageCount 1 uses slope only. bandType picks the half-width: 4 is a fixed ±2; 1 and 2 scale a
    ''' square root by a quantile; 3 uses an inverted 2x2 matrix or a |x| factor. Any other bandType
    ''' or PageCount leaves both arrays all zero after the ReDim.
    ''' </summary>
    Public Sub ComputeSigmaPoints(ByVal xValues As Double(), ByVal count As Integer, ByVal bandType As Integer, ByRef stats As GroupAccumulator, ByVal alpha As Double, ByRef lower As Double(), ByRef upper As Double())

        ' With BaselineOffset below 2 the arrays are not even resized, so callers get whatever
        ' they passed in.
        If stats.BaselineOffset < 2 Then Exit Sub

        ' The bound is count, so slot 0 exists but is never written; every loop runs from 1.
        ReDim lower(count), upper(count)
        Dim offset, quantile, fitted As Double
        Dim idx, pos As Integer

        Select Case bandType
            Case 4
                Select Case stats.PageCount
                    Case 0
                        For idx = 1 To count
                            ' Example: PageWidth 1, PageHeight 0.5, x 4 gives fitted 3, so upper
                            ' is 5 and lower is 1.
                            fitted = stats.PageWidth + stats.PageHeight * xValues(idx)
                            upper(idx) = fitted + 2
                            lower(idx) = fitted - 2
                        Next idx
                    Case 1
                        For idx = 1 To count
                            fitted = stats.PageHeight * xValues(idx)
                            upper(idx) = fitted + 2
                            lower(idx) = fitted - 2
                        Next idx
                End Select
            ' Half-width is sqrt(|Zoom·(1 + 1/BaselineOffset +
            ' (x−Tolerance)²/SpaceAfter)|)·quantile. A BaselineOffset of exactly 2 makes quantile
            ' 0, so the band collapses onto the line.
            Case 1
                If stats.BaselineOffset > 2 Then
                    quantile = DistributionFunctions.ComputeQuantile(alpha / 2, stats.ScaleFactor)
                    quantile = System.Math.Abs(quantile)
                Else
                    quantile = 0
                End If
                Select Case stats.PageCount
                    Case 0
                        For pos = 1 To count
                            fitted = stats.PageWidth + stats.PageHeight * xValues(pos)
                            Dim term As Double = 0
                            ' When SpaceAfter is not positive, both the 1/BaselineOffset part and
                            ' the squared-distance part are skipped and term ends up as just 1.
                            If (stats.SpaceAfter > 0) Then
                                term = xValues(pos) - stats.Tolerance
                                term = 1 / stats.BaselineOffset + (term * term / stats.SpaceAfter)
                            End If
                            term += 1
                            ' Worked example: BaselineOffset 10, x 5, Tolerance 3, SpaceAfter 8,
                            ' Zoom 4, quantile 2 gives term 0.1 + 4/8 + 1 = 1.6 and offset
                            ' sqrt(6.4)·2 ≈ 5.06.
                            offset = System.Math.Sqrt(System.Math.Abs(stats.Zoom * term)) * quantile
                            upper(pos) = fitted + offset
                            lower(pos) = fitted - offset
                        Next pos
                    Case 1
                        For idx = 1 To count
                            fitted = stats.PageHeight * xValues(idx)
                            Dim term As Double = 0
                            ' The through-origin form has no 1/BaselineOffset part and no centring
                            ' on Tolerance; the squared x is divided by LeadingValue.
                            If (stats.LeadingValue > 0) Then
                                term = xValues(idx)
                                term = term * term / stats.LeadingValue
                            End If
                            term += 1
                            offset = System.Math.Sqrt(System.Math.Abs(stats.Zoom * term)) * quantile
                            upper(idx) = fitted + offset
                            lower(idx) = fitted - offset
                        Next idx
                End Select
            ' Same as bandType 1 but without the added 1, so the band is narrower. When SpaceAfter
            ' (or LeadingValue) is not positive, term stays 0 and the band has zero width.
            Case 2
                If stats.BaselineOffset > 2 Then
                    quantile = DistributionFunctions.ComputeQuantile(alpha / 2, stats.ScaleFactor)
                    quantile = System.Math.Abs(quantile)
                Else
                    quantile = 0
                End If
                Select Case stats.PageCount
                    Case 0
                        For pos = 1 To count
                            fitted = stats.PageWidth + stats.PageHeight * xValues(pos)
                            Dim term As Double = 0
                            If (stats.SpaceAfter > 0) Then
                                term = xValues(pos) - stats.Tolerance
                                term = 1 / stats.BaselineOffset + (term * term / stats.SpaceAfter)
                            End If
                            offset = System.Math.Sqrt(System.Math.Abs(stats.Zoom * term)) * quantile
                            upper(pos) = fitted + offset
                            lower(pos) = fitted - offset
                        Next pos
                    Case 1
                        For pos = 1 To count
                            fitted = stats.PageHeight * xValues(pos)
                            Dim term As Double = 0
                            If (stats.LeadingValue > 0) Then
                                term = xValues(pos)
                                term = term * term / stats.LeadingValue
                            End If
                            offset = System.Math.Sqrt(System.Math.Abs(stats.Zoom * term)) * quantile
                            upper(pos) = fitted + offset
                            lower(pos) = fitted - offset
                        Next pos
                End Select
            ' bandType 3 with PageCount 0 builds the symmetric matrix [[KerningAmount,
            ' WordSpacing], [WordSpacing, LeadingValue]] and uses the quadratic form of its
            ' inverse with the vector (1, x).
            Case 3
                Dim quad, det, factor As Double
                Select Case stats.PageCount
                    Case 0
                        Dim cov(1, 1), inv(1, 1) As Double
                        cov(0, 0) = stats.KerningAmount
                        cov(0, 1) = stats.WordSpacing
                        cov(1, 0) = stats.WordSpacing
                        cov(1, 1) = stats.LeadingValue
                        det = cov(0, 0) * cov(1, 1) - cov(1, 0) * cov(0, 1)
                        ' A non-positive determinant would give a useless or infinite inverse. In
                        ' that case, or with too small a BaselineOffset, the else branch sets both
                        ' curves equal to the fitted line.
                        If det > 0 And stats.BaselineOffset > 2 Then
                            ' The half-width multiplier is sqrt(|2·F|), where F is taken at 1 −
                            ' alpha with 2 and ScaleFactor as the degrees-of-freedom arguments.
                            Dim critical As Double = System.Math.Sqrt(System.Math.Abs(DistributionFunctions.FQuantile(1 - alpha, 2, stats.ScaleFactor) * 2))
                            inv(0, 0) = cov(1, 1) / det
                            inv(0, 1) = -cov(0, 1) / det
                            inv(1, 0) = -cov(1, 0) / det
                            inv(1, 1) = cov(0, 0) / det
                            For pos = 1 To count
                                ' Example: a matrix of [[2,0],[0,4]] gives det 8 and an inverse of
                                ' [[0.5,0],[0,0.25]]; at x 2, quad is 0.5 + 0 + 4·0.25 = 1.5.
                                quad = inv(0, 0) + 2 * xValues(pos) * inv(0, 1) + xValues(pos) * xValues(pos) * inv(1, 1)
                                fitted = stats.PageWidth + stats.PageHeight * xValues(pos)
                                offset = System.Math.Sqrt(System.Math.Abs(stats.Zoom * quad)) * critical
                                upper(pos) = fitted + offset
                                lower(pos) = fitted - offset
                            Next pos
                        Else
                            For pos = 1 To count
                                fitted = stats.PageWidth + stats.PageHeight * xValues(pos)
                                upper(pos) = fitted
                                lower(pos) = fitted
                            Next pos
                            Exit Sub
                        End If
                    ' Here the half-width grows linearly with |x|: factor is
                    ' sqrt(|Zoom|/LeadingValue)·quantile, computed once outside the loop. Unlike
                    ' the other PageCount 1 branches, fitted still includes PageWidth.
                    Case 1
                        If stats.BaselineOffset > 2 Then
                            ' The quantile is taken at 1 − alpha/2 rather than alpha/2. Abs makes
                            ' the multiplier positive either way.
                            quantile = System.Math.Abs(DistributionFunctions.ComputeQuantile(1 - alpha / 2, stats.ScaleFactor))
                            factor = System.Math.Sqrt(System.Math.Abs(stats.Zoom) / stats.LeadingValue) * quantile
                            For pos = 1 To count
                                fitted = stats.PageWidth + stats.PageHeight * xValues(pos)
                                offset = System.Math.Abs(xValues(pos)) * factor
                                upper(pos) = fitted + offset
                                lower(pos) = fitted - offset
                            Next pos
                        Else
                            For pos = 1 To count
                                fitted = stats.PageWidth + stats.PageHeight * xValues(pos)
                                upper(pos) = fitted
                                lower(pos) = fitted
                            Next pos
                        End If

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Builds the segment with arguments ordered x1, x2, y1, y2, not as point pairs. The B
    ''' coordinates and the plain coordinates get the same values before everything goes to
    ''' GeometryMath.DrawLinePartially together with the symbol group.
    ''' </summary>
    Public Sub DrawLineSegment(ByVal grp As Integer, ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer, ByVal lineGroup As LineGroupsStructure, ByVal symbolGroup As SymbolGroupsStructure, ByRef pen As Pen)

        lineGroup.Grp = grp
        Dim points As LinePointsStructure
        points.BX1 = x1 : points.BY1 = y1 : points.BX2 = x2 : points.BY2 = y2
        points.X1 = points.BX1 : points.X2 = points.BX2 : points.Y1 = points.BY1 : points.Y2 = points.BY2
        ' The leading 2 is passed through unchanged, exactly as in the overload below and the
        ' AxisHelper call further down.
        GeometryMath.DrawLinePartially(2, lineGroup, points, pen, symbolGroup)

    End Sub

    ''' <summary>
    ''' Same as the overload above, but without a symbol group, and drawing goes through
    ''' RenderLineGroup instead.
    ''' </summary>
    Public Sub DrawLineSegment(ByVal grp As Integer, ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer, ByVal lineGroup As LineGroupsStructure, ByRef pen As Pen)

        lineGroup.Grp = grp
        Dim points As LinePointsStructure
        points.BX1 = x1 : points.BY1 = y1 : points.BX2 = x2 : points.BY2 = y2
        points.X1 = points.BX1 : points.X2 = points.BX2 : points.Y1 = points.BY1 : points.Y2 = points.BY2
        RenderLineGroup(2, lineGroup, points, pen)

    End Sub


    ''' <summary>
    ''' Places two coordinates at a distance gap from origin, with the second a further size away.
    ''' Example with origin 100, gap 5, size 20: placement 0 gives 105 and 125, and placement 1
    ''' gives 95 and 75. A nonzero direction swaps those two cases.
    ''' </summary>
    Public Sub ComputeLabelPositions(ByVal direction As Integer, ByVal placement As Integer, ByVal gap As Integer, ByVal size As Integer, ByVal origin As Integer, ByRef first As Integer, ByRef second As Integer)

        If direction = 0 Then
            Select Case placement
                Case 0
                    first = origin + gap : second = origin + size + gap
                Case 1
                    first = origin - gap : second = origin - size - gap
                Case 2
                    ' Placement 2 puts one coordinate on each side (75 and 125 in the example) and
                    ' is the same for both directions. Any other placement leaves the caller's
                    ' first and second unchanged.
                    first = origin - size - gap : second = origin + size + gap
            End Select
        Else
            Select Case placement
                Case 0
                    first = origin - gap : second = origin - size - gap
                Case 1
                    first = origin + gap : second = origin + size + gap
                Case 2
                    first = origin - size - gap : second = origin + size + gap
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Draws the line through the pixel positions of data points (0,0) and (1,1), mapped with
    ''' meta.Slope and meta.Intercept of the chosen axes. It then extends that line across the x
    ''' range and clips it to the plot area.
    ''' </summary>
    Public Sub DrawRegressionLine(ByRef lineSpec As Line1Type, ByRef axes() As AxisParmsType, ByRef meta As MetaType, ByRef gr As Graphics)

        Try
            Dim dx As Double
            Dim ys(2) As Double
            Dim xs(2) As Double

            ' Intercept alone is where data 0 lands in pixels, and Slope + Intercept is where data
            ' 1 lands.
            xs(1) = meta.Intercept(meta.XAxisIndex)
            ys(1) = meta.Intercept(meta.YAxisIndex)
            xs(2) = meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex)
            ys(2) = meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex)
            dx = xs(2) - xs(1)

            Dim slope As Double
            ' If both points map to the same pixel x, the line is treated as horizontal instead of
            ' dividing by zero.
            If dx <> 0 Then
                slope = (ys(2) - ys(1)) / dx
            Else
                slope = 0
            End If
            Dim intercept As Double = ys(1) - (slope * xs(1))
            ' The pixel range comes from axes(3) for x and axes(0) for y, widened or narrowed by
            ' the four iExtend margins. The minimum and maximum get opposite signs of their
            ' margin.
            Dim xMin As Integer = CInt(axes(3).Ref.Minimum * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex) - meta.iExtend(0))
            Dim xMax As Integer = CInt(axes(3).Ref.Maximum * meta.Slope(meta.XAxisIndex) + meta.Intercept(meta.XAxisIndex) + meta.iExtend(1))
            Dim yMin As Integer = CInt(axes(0).Ref.Minimum * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex) + meta.iExtend(2))
            Dim yMax As Integer = CInt(axes(0).Ref.Maximum * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex) - meta.iExtend(3))
            ' The end points are moved to the x limits so that clipping, not the original points,
            ' decides how much of the line is visible.
            xs(1) = xMin : ys(1) = xMin * slope + intercept
            xs(2) = xMax : ys(2) = xMax * slope + intercept

            Dim clip As AxisHelper.ClipResult
            AxisHelper.ClipDoubleSeries(2, xs, ys, xMin, xMax, yMin, yMax, meta, clip)
            Dim segments As AxisHelper.PointSegment() = clip.Series

            ' Only the first clipped segment is drawn. Any exception, such as indexing a clip
            ' result that has no segment, is swallowed, so the plot is simply drawn without the
            ' line.
            AxisHelper.DrawLineSegment(2, CInt(segments(1).PointsF(0).X), CInt(segments(1).PointsF(0).Y), CInt(segments(1).PointsF(1).X), CInt(segments(1).PointsF(1).Y), lineSpec.Line.Group(0), gr)
        Catch ex As Exception
        End Try

    End Sub




    ''' <summary>
    ''' Draws each extra symbol of a scatter plot at its data location.
    ''' </summary>
    Public Sub DrawExtraScatterSymbols(ByVal plot As ScatterPlotType, ByRef gr As Graphics)

        For idx As Integer = 1 To plot.ExtraSymbols.NumRefs
            With plot.ExtraSymbols.Ref(idx)
                ' Active and Valid are multiplied, so both must be nonzero for the symbol to be
                ' drawn.
                If (.Active * .Valid) <> 0 Then
                    ' The bounds come from min/max of the axis locations, so the check works
                    ' whichever order the two ends are stored in.
                    Dim xLow As Single = SpecialFunctions.MinOf(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1))
                    Dim xHigh As Single = SpecialFunctions.MaxOf(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1))
                    Dim yLow As Single = SpecialFunctions.MinOf(plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2))
                    Dim yHigh As Single = SpecialFunctions.MaxOf(plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2))
                    ' The location is first turned back from axis scale units (using the axis
                    ' scale and log base) into a raw value. Axis(2) supplies x and Axis(0)
                    ' supplies y.
                    Dim xValue As Double = PlotFormFactory.UnscaleValue(CDbl(plot.ExtraSymbols.Ref(idx).LocationX), plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                    Dim yValue As Double = PlotFormFactory.UnscaleValue(CDbl(plot.ExtraSymbols.Ref(idx).LocationY), plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                    ' CInt rounds the pixel position to the nearest integer, with halves going to
                    ' the even number.
                    Dim px As Integer = CInt(ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                    Dim py As Integer = CInt(ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope))
                    ' The bounds are inclusive, so a symbol exactly on the frame is still drawn;
                    ' anything outside is skipped silently.
                    If (xLow <= px And px <= xHigh And yLow <= py And py <= yHigh) Then
                        AxisHelper.DrawSymbol(plot.ExtraSymbols.Group(idx), px, py, gr)
                    End If
                End If
            End With
        Next idx

    End Sub

    ''' <summary>
    ''' Same steps as DrawExtraScatterSymbols, applied to a GSPlotType.
    ''' </summary>
    Public Sub DrawExtraGsSymbols(ByVal plot As GSPlotType, ByRef gr As Graphics)

        For idx As Integer = 1 To plot.ExtraSymbols.NumRefs
            With plot.ExtraSymbols.Ref(idx)
                If (.Active * .Valid) <> 0 Then
                    Dim xLow As Single = SpecialFunctions.MinOf(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1))
                    Dim xHigh As Single = SpecialFunctions.MaxOf(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1))
                    Dim yLow As Single = SpecialFunctions.MinOf(plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2))
                    Dim yHigh As Single = SpecialFunctions.MaxOf(plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2))
                    Dim xValue As Double = PlotFormFactory.UnscaleValue(CDbl(plot.ExtraSymbols.Ref(idx).LocationX), plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                    Dim yValue As Double = PlotFormFactory.UnscaleValue(CDbl(plot.ExtraSymbols.Ref(idx).LocationY), plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                    Dim px As Integer = CInt(ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                    Dim py As Integer = CInt(ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope))
                    If (xLow <= px And px <= xHigh And yLow <= py And py <= yHigh) Then
                        AxisHelper.DrawSymbol(plot.ExtraSymbols.Group(idx), px, py, gr)
                    End If
                End If
            End With
        Next idx
    End Sub

    ''' <summary>
    ''' Same steps as DrawExtraScatterSymbols, applied to a BAPlotType.
    ''' </summary>
    Public Sub DrawExtraBaSymbols(ByVal plot As BAPlotType, ByRef gr As Graphics)

        For idx As Integer = 1 To plot.ExtraSymbols.NumRefs
            With plot.ExtraSymbols.Ref(idx)
                If (.Active * .Valid) <> 0 Then
                    Dim xLow As Single = SpecialFunctions.MinOf(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1))
                    Dim xHigh As Single = SpecialFunctions.MaxOf(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1))
                    Dim yLow As Single = SpecialFunctions.MinOf(plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2))
                    Dim yHigh As Single = SpecialFunctions.MaxOf(plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2))
                    Dim xValue As Double = PlotFormFactory.UnscaleValue(CDbl(plot.ExtraSymbols.Ref(idx).LocationX), plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                    Dim yValue As Double = PlotFormFactory.UnscaleValue(CDbl(plot.ExtraSymbols.Ref(idx).LocationY), plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                    Dim px As Integer = CInt(ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                    Dim py As Integer = CInt(ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope))
                    If (xLow <= px And px <= xHigh And yLow <= py And py <= yHigh) Then
                        AxisHelper.DrawSymbol(plot.ExtraSymbols.Group(idx), px, py, gr)
                    End If
                End If
            End With
        Next idx


    End Sub

    ''' <summary>
    ''' Same steps as DrawExtraScatterSymbols, applied to a DRPlotType.
    ''' </summary>
    Public Sub DrawExtraDrSymbols(ByVal plot As DRPlotType, ByRef gr As Graphics)

        For idx As Integer = 1 To plot.ExtraSymbols.NumRefs
            With plot.ExtraSymbols.Ref(idx)
                If (.Active * .Valid) <> 0 Then
                    Dim xLow As Single = SpecialFunctions.MinOf(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1))
                    Dim xHigh As Single = SpecialFunctions.MaxOf(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1))
                    Dim yLow As Single = SpecialFunctions.MinOf(plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2))
                    Dim yHigh As Single = SpecialFunctions.MaxOf(plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2))
                    Dim xValue As Double = PlotFormFactory.UnscaleValue(CDbl(plot.ExtraSymbols.Ref(idx).LocationX), plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                    Dim yValue As Double = PlotFormFactory.UnscaleValue(CDbl(plot.ExtraSymbols.Ref(idx).LocationY), plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                    Dim px As Integer = CInt(ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                    Dim py As Integer = CInt(ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope))
                    If (xLow <= px And px <= xHigh And yLow <= py And py <= yHigh) Then
                        AxisHelper.DrawSymbol(plot.ExtraSymbols.Group(idx), px, py, gr)
                    End If
                End If
            End With
        Next idx
    End Sub

    ''' <summary>
    ''' Returns 0 for text that IsNumeric rejects, such as an empty string, so callers cannot tell
    ''' it apart from a real "0".
    ''' </summary>
    Public Function ParseIntOrZero(ByVal text As String) As Integer

        If IsNumeric(text) Then
            ' CInt rounds fractional text with halves to even ("2.5" gives 2) and throws an
            ' OverflowException when the value is outside the Integer range.
            ParseIntOrZero = CInt(text)
        Else
            ParseIntOrZero = 0
        End If

    End Function

    ''' <summary>
    ''' Returns the parsed Double, or -1.7E+308 for non-numeric text.
    ''' </summary>
    Public Function ParseDoubleOrDefault(ByVal text As String) As Double

        If IsNumeric(text) Then
            ParseDoubleOrDefault = CDbl(text)
        Else
            ' Using a huge negative value instead of 0 lets callers tell unparseable text apart
            ' from a genuine zero.
            ParseDoubleOrDefault = -1.7E+308
        End If

    End Function

End Module
End Namespace
