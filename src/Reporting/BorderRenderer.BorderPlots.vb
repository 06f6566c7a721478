Namespace Reporting
''' <summary>
''' The border plots drawn in the strips beside a plot's axes: a dot plot, a box plot, a histogram
''' and a density trace of the values along one axis. VertHort 1 is a strip along the horizontal
''' axis (values run from Bound1 at the left to Bound2 at the right), 0 a strip along the vertical
''' axis (values run from Bound2 at the bottom up to Bound1). The layout (ChartRenderer2.
''' LayoutBorderStrip, LayoutBorderBox) has already placed each strip: LeftOrTop and Width across
''' the axis, Position 0 on the top or left side and 1 on the bottom or right side. The values come
''' sorted ascending, with the group of each sorted value in groups.
''' </summary>
Partial Module BorderRenderer

    ''' <summary>
    ''' The side a border bar leaves open, for AxisHelper.DrawDirectionalLine: the bar's base. Faces
    ''' 0 grows the bars from the strip's outer edge toward the plot, 1 from its inner edge outward.
    ''' </summary>
    Public Function ComputeLineStyle(ByVal vertHort As Integer, ByVal position As Integer, ByVal faces As Integer) As Integer
        If vertHort = 1 Then
            Return If(BaseAtLowSide(position, faces), 3, 2)
        End If
        Return If(BaseAtLowSide(position, faces), 1, 0)
    End Function

    ''' <summary>True when the bars start at the strip's top (or left) edge.</summary>
    Private Function BaseAtLowSide(ByVal position As Integer, ByVal faces As Integer) As Boolean
        Return (position = 0) = (faces = 0)
    End Function

    Private Function AlongPixel(ByVal vertHort As Integer, ByVal value As Double, ByVal minValue As Double, ByVal maxValue As Double, ByVal bound1 As Integer, ByVal bound2 As Integer) As Integer
        If maxValue = minValue Then Return (bound1 + bound2) \ 2
        Dim share As Double = (value - minValue) / (maxValue - minValue)
        If vertHort = 1 Then Return CInt(bound1 + share * (bound2 - bound1))
        Return CInt(bound2 - share * (bound2 - bound1))
    End Function

    Private Function StripPoint(ByVal vertHort As Integer, ByVal along As Integer, ByVal across As Integer) As Point
        If vertHort = 1 Then Return New Point(along, across)
        Return New Point(across, along)
    End Function

    ''' <summary>The i-th smallest value: values keep their order and rank(i) is where it stands.</summary>
    Private Function Sorted(ByVal values() As Double, ByVal rank() As Integer, ByVal i As Integer) As Double
        If rank IsNot Nothing AndAlso i <= rank.GetUpperBound(0) AndAlso rank(i) >= 1 AndAlso rank(i) <= values.GetUpperBound(0) Then Return values(rank(i))
        Return values(i)
    End Function

    Private Function InRange(ByVal value As Double, ByVal minValue As Double, ByVal maxValue As Double) As Boolean
        Return value <> -1.7E+308 And value >= Math.Min(minValue, maxValue) And value <= Math.Max(minValue, maxValue)
    End Function

    ''' <summary>Fills and frames the rectangle between two corners, as the strip settings ask.</summary>
    Private Sub PaintStrip(ByVal vertHort As Integer, ByVal along1 As Integer, ByVal along2 As Integer, ByVal across1 As Integer, ByVal across2 As Integer, ByVal showFill As Integer, ByVal fill As LegendStructures.FillStructure, ByVal transparency As Integer, ByVal showFrame As Integer, ByVal frame As LegendStructures.LineGroupsStructure, ByRef gr As Graphics)
        Dim p1 As Point = StripPoint(vertHort, along1, across1)
        Dim p2 As Point = StripPoint(vertHort, along2, across2)
        If showFill <> 0 Then AxisHelper.FillRectangle(transparency, fill, p1.X, p2.X, p2.Y, p1.Y, gr)
        If showFrame <> 0 Then AxisHelper.DrawBoxOutline(frame, Math.Min(p1.X, p2.X), Math.Max(p1.X, p2.X), Math.Min(p1.Y, p2.Y), Math.Max(p1.Y, p2.Y), gr)
    End Sub

    Private Function LinePen(ByVal line As LegendStructures.LineStructure) As Pen
        Return New Pen(Color.FromArgb(PlotFormFactory.PercentToAlpha(line.Transparency), PlotRenderer3.GetFillColor(line.Fill)), Math.Max(1, line.Style.Width))
    End Function

    Private Function FillBrush(ByVal fill As LegendStructures.FillStructure, ByVal transparency As Integer) As Brush
        Return New SolidBrush(Color.FromArgb(PlotFormFactory.PercentToAlpha(transparency), PlotRenderer3.GetFillColor(fill)))
    End Function

    ''' <summary>
    ''' A dot for each value, stacked across the strip from its outer edge where dots would overlap
    ''' along it. DotColorSource 0 uses DotFill, any other the group's symbol fill.
    ''' </summary>
    Public Sub DrawDotBorder(ByRef border As LegendStructures.BorderDotPlotType, ByVal meta As LegendStructures.MetaType, ByVal values() As Double, ByVal rank() As Integer, ByVal groups() As Integer, ByVal symbols As LegendStructures.SymbolGroupsStructure, ByRef gr As Graphics)
        If values Is Nothing Then Exit Sub
        With border
            Dim low As Integer = .LeftOrTop
            Dim high As Integer = .LeftOrTop + .Width
            PaintStrip(.VertHort, .Bound1, .Bound2, low, high, .ShowFill, .Fill, .FillTransparency, .ShowFrame, .Frame, gr)
            Dim size As Integer = Math.Max(1, .DotSize)
            Dim fromLow As Boolean = BaseAtLowSide(.Position, 0)
            Dim lastAlong As Integer = Integer.MinValue
            Dim level As Integer
            For i As Integer = 1 To Math.Min(.N, values.GetUpperBound(0))
                If Not InRange(Sorted(values, rank, i), .XMin, .XMax) Then Continue For
                Dim along As Integer = AlongPixel(.VertHort, Sorted(values, rank, i), .XMin, .XMax, .Bound1, .Bound2)
                If lastAlong <> Integer.MinValue AndAlso Math.Abs(along - lastAlong) < size Then
                    level += 1
                Else
                    level = 0
                    lastAlong = along
                End If
                Dim offset As Integer = size \ 2 + level * size
                Dim across As Integer = If(fromLow, low + offset, high - offset)
                Dim fill As LegendStructures.FillStructure = .DotFill
                If .DotColorSource <> 0 And groups IsNot Nothing AndAlso i <= groups.GetUpperBound(0) Then
                    fill = AxisHelper.FormatSymbol(Math.Max(1, groups(i)), symbols).Fill
                End If
                Dim center As Point = StripPoint(.VertHort, along, across)
                Using brush As Brush = FillBrush(fill, .DotTransparency)
                    gr.FillEllipse(brush, center.X - size \ 2, center.Y - size \ 2, size, size)
                End Using
            Next i
        End With
    End Sub

    ''' <summary>
    ''' A box plot of the values, one box for all of them (GroupType 1 or a single group) or one per
    ''' group side by side: the box from the first to the third quartile, the median line, fences to
    ''' the furthest values within MultInnerFence interquartile ranges, and the values beyond shown
    ''' as outliers (beyond MultOuterFence as severe ones).
    ''' </summary>
    Public Sub DrawBoxBorder(ByRef border As LegendStructures.BorderBoxPlotType, ByVal meta As LegendStructures.MetaType, ByVal values() As Double, ByVal rank() As Integer, ByVal groups() As Integer, ByVal symbols As LegendStructures.SymbolGroupsStructure, ByRef gr As Graphics)
        If values Is Nothing Then Exit Sub
        With border
            PaintStrip(.VertHort, .Bound1, .Bound2, .FrameLeftOrTop, .FrameRightOrBottom, .ShowPlotFill, .PlotFill, .PlotFillTransparency, .ShowPlotFrame, .PlotFrame, gr)
            Dim oneBox As Boolean = .NumGroups <= 1 Or .GroupType = 1
            Dim boxCount As Integer = If(oneBox, 1, .NumGroups)
            Dim slot As Integer = .BoxWidth + .BoxFrame.Group(0).Style.Width
            For box As Integer = 1 To boxCount
                Dim members As New System.Collections.Generic.List(Of Double)
                For i As Integer = 1 To Math.Min(.N, values.GetUpperBound(0))
                    If Sorted(values, rank, i) = -1.7E+308 Then Continue For
                    If oneBox OrElse (groups IsNot Nothing AndAlso i <= groups.GetUpperBound(0) AndAlso groups(i) = box) Then members.Add(Sorted(values, rank, i))
                Next i
                If members.Count = 0 Then Continue For
                members.Sort()
                Dim q1 As Double = Quantile(members, 0.25)
                Dim median As Double = Quantile(members, 0.5)
                Dim q3 As Double = Quantile(members, 0.75)
                Dim spread As Double = q3 - q1
                Dim innerLow As Double = q1 - .MultInnerFence * spread
                Dim innerHigh As Double = q3 + .MultInnerFence * spread
                Dim outerLow As Double = q1 - .MultOuterFence * spread
                Dim outerHigh As Double = q3 + .MultOuterFence * spread
                Dim whiskerLow As Double = q1
                Dim whiskerHigh As Double = q3
                For Each v As Double In members
                    If v >= innerLow And v < whiskerLow Then whiskerLow = v
                    If v <= innerHigh And v > whiskerHigh Then whiskerHigh = v
                Next

                Dim across1 As Integer = .BoxLeftOrTop + (box - 1) * (slot + .MarginBetween)
                Dim across2 As Integer = across1 + .BoxWidth
                Dim middle As Integer = (across1 + across2) \ 2
                Dim alongQ1 As Integer = AlongPixel(.VertHort, q1, .XMin, .XMax, .Bound1, .Bound2)
                Dim alongQ3 As Integer = AlongPixel(.VertHort, q3, .XMin, .XMax, .Bound1, .Bound2)

                Dim boxFill As LegendStructures.FillStructure = .BoxFill
                If .BoxFillColorSource <> 0 Then boxFill = AxisHelper.FormatSymbol(box, symbols).Fill
                PaintStrip(.VertHort, alongQ1, alongQ3, across1, across2, .ShowBoxFill, boxFill, .BoxFillTransparency, .ShowBoxFrame, .BoxFrame, gr)

                If .ShowFence <> 0 Then
                    Using pen As Pen = LinePen(AxisHelper.GetLineFormat(.Fence))
                        Dim alongLow As Integer = AlongPixel(.VertHort, whiskerLow, .XMin, .XMax, .Bound1, .Bound2)
                        Dim alongHigh As Integer = AlongPixel(.VertHort, whiskerHigh, .XMin, .XMax, .Bound1, .Bound2)
                        gr.DrawLine(pen, StripPoint(.VertHort, alongLow, middle), StripPoint(.VertHort, alongQ1, middle))
                        gr.DrawLine(pen, StripPoint(.VertHort, alongQ3, middle), StripPoint(.VertHort, alongHigh, middle))
                        gr.DrawLine(pen, StripPoint(.VertHort, alongLow, across1), StripPoint(.VertHort, alongLow, across2))
                        gr.DrawLine(pen, StripPoint(.VertHort, alongHigh, across1), StripPoint(.VertHort, alongHigh, across2))
                    End Using
                End If
                If .ShowMedian <> 0 Then
                    Dim alongMedian As Integer = AlongPixel(.VertHort, median, .XMin, .XMax, .Bound1, .Bound2)
                    Using pen As Pen = LinePen(AxisHelper.GetLineFormat(.Median))
                        gr.DrawLine(pen, StripPoint(.VertHort, alongMedian, across1), StripPoint(.VertHort, alongMedian, across2))
                    End Using
                End If
                For Each v As Double In members
                    If v >= innerLow And v <= innerHigh Then Continue For
                    Dim severe As Boolean = v < outerLow Or v > outerHigh
                    If severe And .ShowOutliersSev = 0 Then Continue For
                    If Not severe And .ShowOutliers = 0 Then Continue For
                    If Not InRange(v, .XMin, .XMax) Then Continue For
                    Dim size As Integer = Math.Max(1, If(severe, .OutSizeSev, .OutSize))
                    Dim center As Point = StripPoint(.VertHort, AlongPixel(.VertHort, v, .XMin, .XMax, .Bound1, .Bound2), middle)
                    Using brush As New SolidBrush(Color.FromArgb(PlotFormFactory.PercentToAlpha(If(severe, .OutTransparencySev, .OutTransparency)), Color.FromArgb(If(severe, .OutColorSev, .OutColor))))
                        gr.FillEllipse(brush, center.X - size \ 2, center.Y - size \ 2, size, size)
                    End Using
                Next
            Next box
        End With
    End Sub

    ''' <summary>The p-quantile of sorted values, interpolated between neighbours.</summary>
    Private Function Quantile(ByVal sorted As System.Collections.Generic.List(Of Double), ByVal p As Double) As Double
        If sorted.Count = 1 Then Return sorted(0)
        Dim position As Double = p * (sorted.Count - 1)
        Dim below As Integer = CInt(Math.Floor(position))
        If below >= sorted.Count - 1 Then Return sorted(sorted.Count - 1)
        Return sorted(below) + (position - below) * (sorted(below + 1) - sorted(below))
    End Function

    ''' <summary>
    ''' A histogram of the values in NumBins equal bins (NumBinsStr when NumBins is not set, else
    ''' ten) over XMin to XMax, the tallest bar filling the strip's width.
    ''' </summary>
    Public Sub DrawHistogramBorder(ByRef border As LegendStructures.BorderHistoType, ByVal meta As LegendStructures.MetaType, ByVal values() As Double, ByVal rank() As Integer, ByVal groups() As Integer, ByVal symbols As LegendStructures.SymbolGroupsStructure, ByRef gr As Graphics)
        If values Is Nothing Then Exit Sub
        With border
            Dim low As Integer = .LeftOrTop
            Dim high As Integer = .LeftOrTop + .Width
            PaintStrip(.VertHort, .Bound1, .Bound2, low, high, .ShowPlotFill, .PlotFill, .PlotFillTransparency, .ShowPlotFrame, .PlotFrame, gr)
            Dim bins As Integer = .NumBins
            If bins < 1 AndAlso IsNumeric(.NumBinsStr) Then bins = CInt(.NumBinsStr)
            If bins < 1 Then bins = 10
            If .XMax = .XMin Then Exit Sub
            Dim width As Double = (.XMax - .XMin) / bins
            Dim counts(bins) As Integer
            For i As Integer = 1 To Math.Min(.N, values.GetUpperBound(0))
                If Not InRange(Sorted(values, rank, i), .XMin, .XMax) Then Continue For
                Dim bin As Integer = Math.Min(bins, CInt(Math.Floor((Sorted(values, rank, i) - .XMin) / width)) + 1)
                counts(bin) += 1
            Next i
            Dim most As Integer = counts.Max()
            If most = 0 Then Exit Sub
            Dim fromLow As Boolean = BaseAtLowSide(.Position, .Faces)
            Dim fill As LegendStructures.FillStructure = .HistoFill
            If .FillColorSource <> 0 Then fill = AxisHelper.FormatSymbol(1, symbols).Fill
            Dim direction As Integer = ComputeLineStyle(.VertHort, .Position, .Faces)
            For bin As Integer = 1 To bins
                If counts(bin) = 0 Then Continue For
                Dim along1 As Integer = AlongPixel(.VertHort, .XMin + (bin - 1) * width, .XMin, .XMax, .Bound1, .Bound2)
                Dim along2 As Integer = AlongPixel(.VertHort, .XMin + bin * width, .XMin, .XMax, .Bound1, .Bound2)
                Dim length As Integer = CInt(counts(bin) / most * .Width)
                Dim across1 As Integer = If(fromLow, low, high - length)
                Dim across2 As Integer = If(fromLow, low + length, high)
                Dim p1 As Point = StripPoint(.VertHort, along1, across1)
                Dim p2 As Point = StripPoint(.VertHort, along2, across2)
                If .ShowHistoFill <> 0 Then AxisHelper.FillRectangle(.HistoFillTransparency, fill, p1.X, p2.X, p2.Y, p1.Y, gr)
                If .ShowHistoFrame <> 0 Then AxisHelper.DrawDirectionalLine(p1.X, p2.X, p1.Y, p2.Y, direction, AxisHelper.GetLineFormat(.HistoFrame), gr)
            Next bin
        End With
    End Sub

    ''' <summary>
    ''' A normal-kernel density trace of the values at NumCalcs points (at least 20) over XMin to
    ''' XMax. The kernel's width spans PcntData percent of the range when set, else the usual
    ''' 1.06 sd n^-1/5. The highest point fills the strip's width.
    ''' </summary>
    Public Sub DrawDensityTraceBorder(ByRef border As LegendStructures.BorderDTraceType, ByVal meta As LegendStructures.MetaType, ByVal values() As Double, ByVal rank() As Integer, ByVal groups() As Integer, ByVal symbols As LegendStructures.SymbolGroupsStructure, ByRef gr As Graphics)
        If values Is Nothing Then Exit Sub
        With border
            Dim low As Integer = .LeftOrTop
            Dim high As Integer = .LeftOrTop + .Width
            PaintStrip(.VertHort, .Bound1, .Bound2, low, high, .ShowPlotFill, .PlotFill, .PlotFillTransparency, .ShowPlotFrame, .PlotFrame, gr)
            If .XMax = .XMin Then Exit Sub
            Dim data As New System.Collections.Generic.List(Of Double)
            For i As Integer = 1 To Math.Min(.N, values.GetUpperBound(0))
                If Sorted(values, rank, i) <> -1.7E+308 Then data.Add(Sorted(values, rank, i))
            Next i
            If data.Count < 2 Then Exit Sub
            Dim mean As Double = data.Average()
            Dim sd As Double = Math.Sqrt(data.Sum(Function(v) (v - mean) * (v - mean)) / (data.Count - 1))
            Dim bandwidth As Double
            If .PcntData > 0 Then
                bandwidth = (.XMax - .XMin) * .PcntData / 100.0 / 2.0
            Else
                bandwidth = 1.06 * sd * Math.Pow(data.Count, -0.2)
            End If
            If bandwidth <= 0 Then Exit Sub
            Dim steps As Integer = Math.Max(20, .NumCalcs)
            Dim density(steps) As Double
            Dim x(steps) As Double
            For k As Integer = 0 To steps
                x(k) = .XMin + k * (.XMax - .XMin) / steps
                For Each v As Double In data
                    Dim z As Double = (x(k) - v) / bandwidth
                    density(k) += Math.Exp(-0.5 * z * z)
                Next
            Next k
            Dim most As Double = density.Max()
            If most <= 0 Then Exit Sub
            Dim fromLow As Boolean = BaseAtLowSide(.Position, .Faces)
            Dim baseAcross As Integer = If(fromLow, low, high)
            Dim trace(steps + 2) As Point
            trace(0) = StripPoint(.VertHort, AlongPixel(.VertHort, x(0), .XMin, .XMax, .Bound1, .Bound2), baseAcross)
            For k As Integer = 0 To steps
                Dim length As Integer = CInt(density(k) / most * .Width)
                trace(k + 1) = StripPoint(.VertHort, AlongPixel(.VertHort, x(k), .XMin, .XMax, .Bound1, .Bound2), If(fromLow, low + length, high - length))
            Next k
            trace(steps + 2) = StripPoint(.VertHort, AlongPixel(.VertHort, x(steps), .XMin, .XMax, .Bound1, .Bound2), baseAcross)
            If .ShowDTFill <> 0 Then
                Dim fill As LegendStructures.FillStructure = .DTFill
                If .FillColorSource <> 0 Then fill = AxisHelper.FormatSymbol(1, symbols).Fill
                Using brush As Brush = FillBrush(fill, .DTFillTransparency)
                    gr.FillPolygon(brush, trace)
                End Using
            End If
            If .ShowDTFrame <> 0 Then
                Using pen As Pen = LinePen(AxisHelper.GetLineFormat(.DTFrame))
                    gr.DrawLines(pen, trace)
                End Using
            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws every active border plot of a plot (the scatter, group-sequential, Bland-Altman and
    ''' dose-response plots, each with the Border fields, Axis, Meta and Symbols the probability
    ''' plot's AxisLabelRenderer.RenderBorders reads): the vertical borders show the Y values on
    ''' axis 0's range, the horizontal ones the X values on axis 3's range.
    ''' </summary>
    Public Sub DrawBorderPlots(ByVal plot As Object, ByVal points() As LegendStructures.PlotArrayType, ByRef gr As Graphics)
        If points Is Nothing Then Exit Sub
        Dim count As Integer = points.GetUpperBound(0)
        Dim groupCount As Integer = 1
        For i As Integer = 1 To count
            If points(i).Group > groupCount Then groupCount = points(i).Group
        Next i
        Dim axisY As LegendStructures.AxisParmsType = plot.Axis(0)
        Dim axisX As LegendStructures.AxisParmsType = plot.Axis(2)
        Dim rangeX As LegendStructures.AxisParmsType = plot.Axis(3)
        Dim meta As LegendStructures.MetaType = plot.Meta
        Dim symbols As LegendStructures.SymbolGroupsStructure = plot.Symbols

        Dim yValues(count), xValues(count) As Double
        Dim yRank(count), xRank(count), yGroups(count), xGroups(count) As Integer
        For i As Integer = 1 To count
            yValues(i) = PlotFormFactory.UnscaleValue(points(i).Y, axisY.Scale, axisY.LogBaseId)
            xValues(i) = PlotFormFactory.UnscaleValue(points(i).X, axisX.Scale, axisX.LogBaseId)
        Next i
        ArraySorter.ArgSortDoubles(count, yValues, yRank)
        ArraySorter.ArgSortDoubles(count, xValues, xRank)
        For i As Integer = 1 To count
            yGroups(i) = points(yRank(i)).Group
            xGroups(i) = points(xRank(i)).Group
        Next i

        For side As Integer = 0 To 1
            Dim vertical As Boolean = side = 0
            Dim suffix As String = If(vertical, "Vert", "Hort")
            Dim values() As Double = If(vertical, yValues, xValues)
            Dim rank() As Integer = If(vertical, yRank, xRank)
            Dim groups() As Integer = If(vertical, yGroups, xGroups)
            Dim minValue As Double = If(vertical, axisY.Ref.Minimum, rangeX.Ref.Minimum)
            Dim maxValue As Double = If(vertical, axisY.Ref.Maximum, rangeX.Ref.Maximum)
            Dim bound1 As Integer = If(vertical, meta.AxisLoc(2), meta.AxisLoc(0))
            Dim bound2 As Integer = If(vertical, meta.AxisLoc(3), meta.AxisLoc(1))

            Dim dots As LegendStructures.BorderDotPlotType = CallByName(plot, "BorderDot" & suffix, CallType.Get)
            If dots.Active = 1 Or dots.Active = 2 Then
                dots.N = count : dots.XMin = minValue : dots.XMax = maxValue : dots.Bound1 = bound1 : dots.Bound2 = bound2
                DrawDotBorder(dots, meta, values, rank, groups, symbols, gr)
            End If
            Dim trace As LegendStructures.BorderDTraceType = CallByName(plot, "BorderDTrace" & suffix, CallType.Get)
            If trace.Active = 1 Or trace.Active = 2 Then
                trace.N = count : trace.NumGroups = groupCount : trace.XMin = minValue : trace.XMax = maxValue : trace.Bound1 = bound1 : trace.Bound2 = bound2
                DrawDensityTraceBorder(trace, meta, values, rank, groups, symbols, gr)
            End If
            Dim histo As LegendStructures.BorderHistoType = CallByName(plot, "BorderHisto" & suffix, CallType.Get)
            If histo.Active = 1 Or histo.Active = 2 Then
                histo.N = count : histo.NumGroups = groupCount : histo.XMin = minValue : histo.XMax = maxValue : histo.Bound1 = bound1 : histo.Bound2 = bound2
                DrawHistogramBorder(histo, meta, values, rank, groups, symbols, gr)
            End If
            Dim box As LegendStructures.BorderBoxPlotType = CallByName(plot, "BorderBox" & suffix, CallType.Get)
            If box.Active = 1 Or box.Active = 2 Then
                box.N = count : box.NumGroups = groupCount : box.XMin = minValue : box.XMax = maxValue : box.Bound1 = bound1 : box.Bound2 = bound2
                DrawBoxBorder(box, meta, values, rank, groups, symbols, gr)
            End If
        Next side
    End Sub

    ''' <summary>
    ''' The density trace of each group (1 to numGroups) at trace.NumDensities points from
    ''' trace.XMin to trace.XMax, as the histogram's density trace computes it
    ''' (HistogramAxis.ComputeDensityTrace): a 1 + cos kernel over a window of DensityPercent
    ''' percent of the range, or else 0.67 times the interquartile range times n^0.2. values keep
    ''' their order; rank(k) is the k-th smallest and groups(k) its group. Each cell keeps the point
    ''' in knot and the estimate in Value and Density, which the box and violin plots scale.
    ''' </summary>
    Public Sub BuildDensityArray(ByVal pointCount As Integer, ByVal numGroups As Integer, ByVal values() As Double, ByVal rank() As Integer, ByVal groups() As Integer, ByRef density(,) As LogLinearModels.DataCell, ByRef trace As LegendStructures.DensityTraceType)
        Dim points As Integer = Math.Max(2, trace.NumDensities)
        ReDim density(Math.Max(1, numGroups), points)
        Dim range As Double = trace.XMax - trace.XMin
        If pointCount < 2 Or range = 0 Or values Is Nothing Then Exit Sub
        Dim stepSize As Double = range / (points - 1)
        For group As Integer = 1 To Math.Max(1, numGroups)
            Dim members As New System.Collections.Generic.List(Of Double)
            For k As Integer = 1 To Math.Min(pointCount, values.GetUpperBound(0))
                Dim inGroup As Boolean = numGroups <= 1 OrElse (groups IsNot Nothing AndAlso k <= groups.GetUpperBound(0) AndAlso groups(k) = group)
                If inGroup AndAlso Sorted(values, rank, k) <> -1.7E+308 Then members.Add(Sorted(values, rank, k))
            Next k
            If members.Count = 0 Then Continue For
            Dim window As Double
            If trace.DensityPercent > 0 Then
                window = range * trace.DensityPercent / 100
            Else
                Dim n As Integer = members.Count
                Dim upper As Integer = Math.Min(CInt(0.75 * (n + 1)), n) - 1
                Dim lower As Integer = Math.Max(Math.Min(CInt(0.25 * (n + 1)), n), 1) - 1
                window = 0.67 * (members(Math.Max(upper, 0)) - members(lower) + 1) * n ^ 0.2
            End If
            If window <= 0 Then Continue For
            For x As Integer = 1 To points
                Dim at As Double = trace.XMin + (x - 1) * stepSize
                Dim estimate As Double = 0
                For Each v As Double In members
                    Dim t As Double = (at - v) / window
                    If Math.Abs(t) < 0.5 Then estimate += 1 + Math.Cos(2 * Math.PI * t)
                Next
                density(group, x).knot = at
                density(group, x).Value = estimate
                density(group, x).Density = estimate
            Next x
        Next group
    End Sub

End Module
End Namespace
