' Draws the legend, extra reference symbols, data symbols and a gradient-coloured cell map with
' its colour bar, and builds the interpolated value grids that feed that map. BuildGridValues and
' BuildSmoothedGrid estimate each grid node by inverse-distance weighting of the nearest sample
' points in axis-normalised space. DrawPlotElement maps each cell value into 0..1 with
' NormalizeValue, turns it into a colour through GetGradientColor and BlendColors, and fills the
' cell. When drawing, data coordinates become pixels in two steps: UnscaleValue with the axis
' scale and log base, then ChartRenderer2.LinearValue with the axis intercept and slope, using
' Axis(2) for X and Axis(0) for Y. DrawPlotElement draws only the layer its element code selects
' and polls the worker for cancellation between stages.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module ContourRenderer

    ''' <summary>
    ''' Draws nothing unless ShowLegend differs from No. The background is filled before the frame
    ''' is drawn, so the outline sits on top of the fill. Titles and entries are then laid out with
    ''' plot type code 3, and the right and bottom edges come from Left+Width and Top+Height.
    ''' </summary>
    Friend Sub DrawLegend(ByVal plot As ContourPlotType, ByRef g As Graphics)

        Dim bottom As Integer
        Dim right As Integer
        Dim left As Integer

        If (plot.Legend.ShowLegend <> _YesNo.No) Then

            left = plot.Legend.Left
            right = plot.Legend.Left + plot.Legend.Width
            bottom = plot.Legend.Top + plot.Legend.Height
            If (plot.Legend.ShowFill <> _YesNo.No) Then

                AxisHelper.FillRectangle(plot.Legend.Transparency, plot.Legend.Fill, left, right, plot.Legend.Top, bottom, g)

            End If
            If (plot.Legend.ShowFrame <> _YesNo.No) Then

                AxisHelper.DrawBoxOutline(plot.Legend.Frame, left, right, plot.Legend.Top, bottom, g)

            End If

            LegendLayout.LayoutLegendTitles(3, plot.Legend, g)
            DrawLegendEntries(3, plot, g)
        End If

    End Sub

    ''' <summary>
    ''' Walks EntryOrder slots 0 through NumEntryOrder inclusive and dispatches on each code: 0
    ''' draws group entries, 1 the title label, 2 the line group labels and 3 the symbol labels. Any
    ''' other code draws nothing. EntryId is reset to 0 first, so each call numbers entries from the
    ''' start.
    ''' </summary>
    Friend Sub DrawLegendEntries(ByVal plotType As Integer, ByRef plot As ContourPlotType, ByRef g As Graphics)

        Dim entryIndex As Integer

        plot.Legend.EntryId = 0

        For entryIndex = 0 To plot.Legend.NumEntryOrder

            Select Case plot.Legend.EntryOrder(entryIndex)

                Case 0

                    DrawLegendGroups(plotType, plot.PlotData.NumGroups, plot.ContourLines.Line, plot.Legend, g)

                Case 1

                    LegendLayout.DrawTitleLabel(plotType, plot.Legend, plot.DataSymbol, g)

                Case 2

                    LegendLayout.DrawLineGroupLabels(plotType, plot.NumLines, plot.Legend, plot.ExtraLines, plot.Line, g)

                Case 3

                    LegendLayout.DrawSymbolLabels(plotType, plot.Legend, plot.ExtraSymbols, g)

            End Select
        Next

    End Sub


    ''' <summary>
    ''' Draws one legend entry per position 1 through NumGLab, in GroupOrder. The first and last
    ''' visible groups among 1..groupCount are found beforehand, so DrawLegendEntry is told whether
    ''' the entry it draws is the first or last one shown. If no group is visible, both stay 0.
    ''' </summary>
    Friend Sub DrawLegendGroups(ByVal plotType As Integer, ByVal groupCount As Integer, ByRef lines As LegendStructures.LineGroupsStructure, ByRef legend As LegendStructures.LegendType, ByRef g As Graphics)


        Dim firstShown As Integer
        Dim entryCount As Integer
        Dim index As Integer
        Dim lastShown As Integer = 0

        ' lastShown ends at the highest visible index because the loop keeps overwriting it, while
        ' the firstShown loop below stops at its first match.
        For index = 1 To groupCount

            If (legend.GroupLabels(index).Show <> _YesNo.No) Then
                lastShown = index
            End If
        Next
        firstShown = 0
        For index = 1 To groupCount
            If (legend.GroupLabels(index).Show <> _YesNo.No) Then
                firstShown = index
                Exit For
            End If
        Next

        entryCount = 0

        Dim lineFormat As LegendStructures.LineStructure
        Dim labelText As String
        For index = 1 To legend.NumGLab
            Dim groupId As Integer = legend.GroupOrder(index)
            ' entryCount restarts at 0 for every group entry.
            entryCount = 0
            ' VB's And evaluates every operand, so GroupLabels(groupId) is read even when groupId
            ' exceeds groupCount, and GroupLabels must cover every id in GroupOrder. ShowGroups
            ' must be exactly Yes, while a label's Show only needs to differ from No.
            If ((legend.GroupLabels(groupId).Show <> _YesNo.No) And (legend.ShowGroups = _YesNo.Yes) And (groupId <= groupCount)) Then
                ' The group's line format supplies both the line style drawn in the entry and the
                ' default label text.
                lineFormat = AxisHelper.GetLineFormat(groupId, lines)

                ' A label uses its own text whenever CustomLabel is anything other than No.
                If (legend.GroupLabels(groupId).CustomLabel = _YesNo.No) Then
                    labelText = lineFormat.Text
                Else
                    labelText = legend.GroupLabels(groupId).TxT.Text
                End If

                LegendLayout.DrawLegendEntry(0, plotType, groupId, entryCount, labelText, (groupId = firstShown), (groupId = lastShown), legend, lineFormat, g)

            End If

        Next

    End Sub


    ''' <summary>
    ''' Draws one symbol per extra reference point. References are numbered from 1 to NumRefs.
    ''' </summary>
    Friend Sub DrawExtraSymbols(ByVal plot As ContourPlotType, ByRef g As Graphics)


        Dim refIndex As Integer
        Dim xValue As Double
        Dim yValue As Double
        Dim xPixel As Integer
        Dim yPixel As Integer

        For refIndex = 1 To plot.ExtraSymbols.NumRefs
            With plot.ExtraSymbols
                ' The product of Active and Valid is non-zero only when both flags are non-zero,
                ' so a reference needs both set to be drawn.
                If ((.Ref(refIndex).Active * .Ref(refIndex).Valid) <> 0) Then
                    With .Ref(refIndex)
                        ' The location is unscaled with the X axis (Axis(2)) and Y axis (Axis(0))
                        ' settings, then turned into pixels by LinearValue. CInt rounds to the
                        ' nearest pixel, with halves going to the even value.
                        xValue = PlotFormFactory.UnscaleValue(CDbl(.LocationX), plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                        yValue = PlotFormFactory.UnscaleValue(CDbl(.LocationY), plot.Axis(0).Scale, plot.Axis(0).LogBaseId)

                    End With
                    xPixel = CInt(ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                    yPixel = CInt(ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope))
                    ' Inside the With block .Group resolves against plot.ExtraSymbols, so the
                    ' symbol style is ExtraSymbols.Group at the same index as the reference.
                    AxisHelper.DrawSymbol(.Group(refIndex), xPixel, yPixel, g)

                End If
            End With
        Next

    End Sub
    ''' <summary>
    ''' Passes the line and reference Active flags of Axis(3) together with ShowAxis(0) and
    ''' ShowAxis(1), and those of Axis(0) together with ShowAxis(3) and ShowAxis(2), to
    ''' SetAxisSideFlags.
    ''' </summary>
    Friend Sub SetAxisVisibility(ByRef plot As ContourPlotType)
        AxisScaling.SetAxisSideFlags(plot.Axis(3).Line.Active, plot.Axis(3).Ref.Active, plot.Meta.ShowAxis(0), plot.Meta.ShowAxis(1))
        AxisScaling.SetAxisSideFlags(plot.Axis(0).Line.Active, plot.Axis(0).Ref.Active, plot.Meta.ShowAxis(3), plot.Meta.ShowAxis(2))
    End Sub


    ''' <summary>
    ''' Element 12 draws contour lines, 13 contour value labels, 11 data symbols and 2 the gradient
    ''' cell map and colour bar. Each layer is drawn only when its plot option differs from No; data
    ''' symbols need ShowDataSymbol exactly Yes. gridValues is read at [0..GradientResolution-1,
    ''' 0..GradientResolution-1], and minValue and maxValue bound the colour scale. A pending cancel
    ''' returns without drawing the rest.
    ''' </summary>
    Friend Sub DrawPlotElement(ByVal gridValues(,) As Double, ByVal minValue As Double, _
                               ByVal maxValue As Double, ByVal element As Integer,
                               ByVal points() As LegendStructures.PlotArrayType, ByVal plot As ContourPlotType,
                               ByRef g As Graphics, ByRef worker As BackgroundWorker)

        Dim cellHeight As Single
        Dim cellWidth As Single

        Dim cellFill As LegendStructures.FillStructure
        Dim groupId As Integer
        Dim xIndex As Integer
        Dim yIndex As Integer
        Dim normalizedValue As Double
        Dim transparency As Integer
        Dim scaledXMin As Double
        Dim scaledXMax As Double
        Dim cellX As Single
        Dim xMax As Double
        Dim xMin As Double
        Dim xValue As Double
        Dim scaledYMin As Double
        Dim scaledYMax As Double
        Dim cellY As Single
        Dim yMax As Double
        Dim yMin As Double
        Dim yValue As Double
        Dim pointIndex As Integer
        Dim xPixel As Single
        Dim yPixel As Single
        Dim xMaxPixel As Single
        Dim yMaxPixel As Single
        Dim xMinPixel As Single
        Dim yMinPixel As Single
        Dim gradientBar As LegendStructures.FillStructure
        Dim legendBottom As Integer
        Dim labelY As Integer
        Dim labelFraction As Double
        Dim legendTop As Integer
        Dim gradientCopy As LegendStructures.GradientStructure
        Dim labelIndex As Integer

        ' Exceptions from contour line drawing, and from label drawing below, are caught and
        ' discarded, so a failure leaves that layer blank and the caller continues. Element 12
        ' with contour lines inactive falls through to the point loop.
        If ((plot.ContourLines.Active <> _YesNo.No) And (element = 12)) Then

            Try
                DrawContourLines(plot, g)

            Catch ex As Exception
            End Try

        Else
            If (worker.CancellationPending = True) Then Return

            If (plot.ContourValLabs.Active <> _YesNo.No) And (element = 13) Then

                Try
                    DrawContourLabels(plot, g)
                Catch ex As Exception
                End Try
            Else
                If (worker.CancellationPending = True) Then Return
                ' The sample loop runs for every element except an active 12 or 13, but only
                ' element 11 draws anything in it. Points are 1-based, and cancellation is checked
                ' every 1000 points.
                For pointIndex = 1 To plot.PlotData.SampleCount
                    If (pointIndex Mod 1000) = 0 Then
                        If (worker.CancellationPending = True) Then Return
                    End If
                    With points(pointIndex)
                        xValue = PlotFormFactory.UnscaleValue(.X, plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                        yValue = PlotFormFactory.UnscaleValue(.Y, plot.Axis(0).Scale, plot.Axis(0).LogBaseId)

                        groupId = System.Math.Abs(.Group)

                        If groupId = 0 Then groupId = 1

                    End With
                    ' Points whose unscaled X or Y equals -1.7E+308 are skipped.
                    If (xValue <> -1.7E+308) And (yValue <> -1.7E+308) Then
                        xPixel = CSng(ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                        yPixel = CSng(ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope))
                        If (element = 11) Then

                            If (plot.ShowDataSymbol = _YesNo.Yes) Then AxisHelper.DrawSymbol(plot.DataSymbol, xPixel, yPixel, g)

                        End If

                    End If
                Next pointIndex
                ' The axis reference minimum and maximum bound the gradient map in data space.
                xMin = plot.Axis(2).Ref.Minimum
                xMax = plot.Axis(2).Ref.Maximum
                yMin = plot.Axis(0).Ref.Minimum
                yMax = plot.Axis(0).Ref.Maximum


                With cellFill

                    ' BrushType 1 is set once, and only SolidColor changes from cell to cell
                    ' below.
                    .BrushType = 1
                    If (element = 2) Then
                        If (plot.ShowGradientFill <> _YesNo.No) Then
                            scaledXMin = PlotFormFactory.UnscaleValue(xMin, plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                            scaledYMin = PlotFormFactory.UnscaleValue(yMin, plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                            scaledXMax = PlotFormFactory.UnscaleValue(xMax, plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                            scaledYMax = PlotFormFactory.UnscaleValue(yMax, plot.Axis(0).Scale, plot.Axis(0).LogBaseId)

                            xMinPixel = CSng(ChartRenderer2.LinearValue(scaledXMin, scaledXMin, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                            yMinPixel = CSng(ChartRenderer2.LinearValue(scaledYMin, scaledYMin, plot.Axis(0).Intercept, plot.Axis(0).Slope))
                            xMaxPixel = CSng(ChartRenderer2.LinearValue(scaledXMax, scaledXMax, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                            yMaxPixel = CSng(ChartRenderer2.LinearValue(scaledYMax, scaledYMax, plot.Axis(0).Intercept, plot.Axis(0).Slope))

                            ' For example, xMinPixel 100, xMaxPixel 500 and GradientResolution 4
                            ' give cellWidth 100, with cells starting at 100, 200, 300 and 400.
                            ' The cell height takes the sign of yMaxPixel - yMinPixel.
                            cellWidth = (xMaxPixel - xMinPixel) / plot.GradientResolution
                            cellHeight = (yMaxPixel - yMinPixel) / plot.GradientResolution
                            For xIndex = 0 To plot.GradientResolution - 1

                                For yIndex = 0 To plot.GradientResolution - 1

                                    cellX = xMinPixel + cellWidth * xIndex
                                    cellY = yMinPixel + cellHeight * yIndex
                                    ' gridValues is indexed [x, y], matching grid(colIndex,
                                    ' rowIndex) in the builders. GetGradientColor takes
                                    ' normalizedValue ByRef and may clamp it in place.
                                    normalizedValue = NormalizeValue(gridValues(xIndex, yIndex), minValue, maxValue)

                                    ' The -1.0E+308 marker from NormalizeValue paints the cell
                                    ' white at transparency 100 instead of a gradient colour.
                                    If (normalizedValue = -1.0E+308) Then
                                        .SolidColor = Color.White
                                        transparency = 100
                                    Else
                                        .SolidColor = GetGradientColor(plot.GradientFill, normalizedValue)
                                        transparency = plot.GradientTransparency
                                    End If
                                    AxisHelper.DrawFillBox(cellFill, cellX, cellY, cellWidth, cellHeight, transparency, g)

                                Next
                            Next
                            If (plot.GradientLegend.ShowGradientLegend <> _YesNo.No) Then

                                ' The colour bar spans vertically from AxisLoc(2) minus iExtend(3)
                                ' to AxisLoc(3) plus iExtend(2), and horizontally from
                                ' GradientLegend.Left across its Width.
                                legendTop = plot.Meta.AxisLoc(2) - plot.Meta.iExtend(3)
                                legendBottom = plot.Meta.AxisLoc(3) + plot.Meta.iExtend(2)
                                ' The bar is filled from the object returned by
                                ' GradientFill.Clone(), with brush type 2 and angle 90, at the
                                ' same transparency as the cells.
                                gradientCopy = CType(plot.GradientFill.Clone(), LegendStructures.GradientStructure)
                                gradientBar.Gradient = gradientCopy
                                gradientBar.Angle = 90.0!
                                gradientBar.IsColorBar = False
                                gradientBar.BrushType = 2


                                AxisHelper.FillRectangle(plot.GradientTransparency, gradientBar, plot.GradientLegend.Left, plot.GradientLegend.Left + plot.GradientLegend.Width, legendTop, legendBottom, g)

                                If (plot.GradientLegend.ShowFrame <> _YesNo.No) Then

                                    AxisHelper.DrawBoxOutline(plot.GradientLegend.Line, plot.GradientLegend.Left, plot.GradientLegend.Left + plot.GradientLegend.Width, legendTop, legendBottom, g)

                                End If
                                If (plot.GradientLegend.ShowLabels <> _YesNo.No) Then
                                    For labelIndex = 1 To plot.GradientLegend.NumGradientLabels

                                        plot.GradientLegend.Label.Text = plot.GradientLegend.GradientLabels(labelIndex)
                                        ' Labels placed on the Left use Far horizontal alignment,
                                        ' and all others use Near.
                                        If (plot.GradientLegend.LabelLocation = ZENDEZO.Enums._GradientLabelLocation.Left) Then

                                            plot.GradientLegend.Label.HortAlign(0) = StringAlignment.Far

                                        Else

                                            plot.GradientLegend.Label.HortAlign(0) = StringAlignment.Near

                                        End If
                                        ' Only label values within minValue..maxValue are drawn. A
                                        ' fraction of 0 lands on legendBottom and 1 on legendTop.
                                        ' For example, min 0, max 100, value 25, bottom 400 and
                                        ' top 100 give 400 + 0.25 * -300 = 325.
                                        If (plot.GradientLegend.GradientLabelValues(labelIndex) >= minValue) Then

                                            If (plot.GradientLegend.GradientLabelValues(labelIndex) <= maxValue) Then

                                                labelFraction = (plot.GradientLegend.GradientLabelValues(labelIndex) - minValue) / (maxValue - minValue)
                                                labelY = CInt(legendBottom + labelFraction * (legendTop - legendBottom))

                                                PlotFormFactory.DrawTextLine(plot.GradientLegend.Label, plot.GradientLegend.LabelMaxLength, plot.GradientLegend.LabelMaxHeight, plot.GradientLegend.LabelLeft, labelY, 1, g)

                                            End If
                                        End If
                                    Next labelIndex
                                End If
                                If (plot.GradientLegend.ShowTitle <> _YesNo.No) Then
                                    ' The title's rotation follows TitleOrientation, and the title
                                    ' is drawn at TitleLeft, spanning AxisLoc(2) to AxisLoc(3).
                                    If (plot.GradientLegend.TitleOrientation = GradientLegendOrientationType.Vertical) Then

                                        plot.GradientLegend.Title.Rotation(0) = TextOrientationType.Vertical

                                    Else

                                        plot.GradientLegend.Title.Rotation(0) = TextOrientationType.Horizontal

                                    End If
                                    PlotRenderer3.DrawTextLine(plot.GradientLegend.TitleLeft, plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.GradientLegend.Title, g)

                                End If
                            End If
                        End If
                    End If
                End With
            End If

        End If

    End Sub

    ''' <summary>
    ''' Maps a value linearly onto 0..1 between minValue and maxValue; for example, 5 in 0..10 gives
    ''' 0.5. A value below or above the range, or any value when maxValue is not above minValue,
    ''' returns -1.0E+308, which DrawPlotElement paints as a blank cell. Both bounds are ByRef but
    ''' never written.
    ''' </summary>
    Public Function NormalizeValue(ByVal value As Double, ByRef minValue As Double, ByRef maxValue As Double) As Double

        Dim result As Double

        If (value < minValue) Then
            result = -1.0E+308
        ElseIf (value > maxValue) Then
            result = -1.0E+308
        ElseIf (maxValue > minValue) Then
            result = (value - minValue) / (maxValue - minValue)
        Else
            result = -1.0E+308
        End If
        Return result

    End Function

    ''' <summary>
    ''' Builds a ColorBlend of N+2 stops from the gradient and clamps position into 0..1, writing
    ''' the clamped value back through ByRef. It then returns the end colour at 0 or 1, or
    ''' interpolates between the two stops that bracket position.
    ''' </summary>
    Public Function GetGradientColor(ByVal gradient As LegendStructures.GradientStructure, ByRef position As Double) As Color

        Dim blend As ColorBlend


        Dim lowerIndex As Integer
        Dim lastIndex As Integer
        Dim stopIndex As Integer
        Dim upperIndex As Integer
        Dim fraction As Double


        blend = New ColorBlend(gradient.N + 2)

        PlotRenderer3.SetColorBlendFromGradient(blend, gradient)

        If (position < 0) Then position = 0
        If (position > 1) Then position = 1


        lastIndex = gradient.N + 1

        If (position = 0) Then
            Return blend.Colors(0)
        ElseIf (position = 1) Then
            Return blend.Colors(lastIndex)
        Else
            ' upperIndex becomes the first stop whose position is at or above the target. For
            ' example, stop positions 0, 0.5 and 1 with a target of 0.25 give upperIndex 1,
            ' lowerIndex 0 and, below, a fraction of 0.5.
            For stopIndex = 1 To lastIndex
                If (position <= blend.Positions(stopIndex)) Then

                    upperIndex = stopIndex

                    Exit For
                End If
            Next
        End If
        lowerIndex = upperIndex - 1


        ' Two stops at the same position would make the fraction divide by zero, so the upper
        ' stop's colour is returned directly.
        If (blend.Positions(lowerIndex) = blend.Positions(upperIndex)) Then _
            Return blend.Colors(upperIndex)

        fraction = (position - blend.Positions(lowerIndex)) / (blend.Positions(upperIndex) - blend.Positions(lowerIndex))

        Return BlendColors(blend.Colors(lowerIndex), blend.Colors(upperIndex), fraction)

    End Function

    ''' <summary>
    ''' Interpolates each RGB channel linearly; for example, start R 0, end R 200 and fraction 0.25
    ''' give R 50. The three-argument Color.FromArgb makes the result fully opaque whatever the
    ''' inputs' alpha.
    ''' </summary>
    Public Function BlendColors(ByVal startColor As Color, _
                                ByVal endColor As Color, _
                                ByVal fraction As Double) As Color

        Dim red As Integer
        Dim green As Integer
        Dim blue As Integer
        Dim blueValue As Double
        Dim greenValue As Double
        Dim redValue As Double


        Try


            redValue = startColor.R + (CDbl(endColor.R) - CDbl(startColor.R)) * fraction

            ' Channels are capped at 255 only. A value that CByte cannot hold raises an exception,
            ' and the Catch then returns startColor.
            red = CInt(System.Math.Min(redValue, 255))

            greenValue = startColor.G + (CDbl(endColor.G) - CDbl(startColor.G)) * fraction

            green = CInt(System.Math.Min(greenValue, 255))

            blueValue = startColor.B + (CDbl(endColor.B) - CDbl(startColor.B)) * fraction

            blue = CInt(System.Math.Min(blueValue, 255))


            Return Color.FromArgb(CByte(red), CByte(green), CByte(blue))

        Catch ex As Exception
            Return startColor
        End Try

    End Function

    ''' <summary>
    ''' Estimates a square grid of GradientResolution+1 nodes per side and reports the smallest and
    ''' largest node values through minValue and maxValue. Points are 1-based and normalised to 0..1
    ''' by the Axis(2) X range and the Axis(1) Y range, so both directions weigh equally in
    ''' distances. Node centres start half a step in: with GradientResolution 4, the first centre is
    ''' 0.125 and each next one is 0.25 further. xCenters and yCenters receive the centres back in
    ''' data units.
    ''' </summary>
    Private Sub BuildGridValues(ByVal count As Integer, ByVal points() As LegendStructures.PlotArrayType, ByRef xCenters() As Double, ByRef yCenters() As Double, ByRef grid(,) As Double, ByRef plot As ContourPlotType, ByRef minValue As Double, ByRef maxValue As Double)

        Dim normX(count) As Double
        Dim weight As Double
        Dim normY(count) As Double
        Dim dx As Double
        Dim dy As Double
        Dim xRange As Double
        Dim yRange As Double
        Dim distances(count) As Double
        Dim xMin As Double
        Dim yMin As Double
        Dim xMax As Double
        Dim yMax As Double
        Dim sortIndex(count) As Integer
        Dim pointIndex As Integer
        Dim neighborIndex As Integer
        Dim rowIndex As Integer
        Dim colIndex As Integer
        Dim cellCount As Integer
        Dim scaledDistance As Double
        Dim weightedSum As Double
        Dim weightTotal As Double
        Dim xStep As Double
        Dim yStep As Double
        Dim xCenter As Double
        Dim yCenter As Double


        ReDim xCenters(plot.GradientResolution), yCenters(plot.GradientResolution), grid(plot.GradientResolution, plot.GradientResolution)
        ' minValue starts at the largest value and maxValue at the smallest, so the first grid
        ' value replaces both.
        minValue = 1.0E+308 : maxValue = -1.0E+308
        xMax = plot.Axis(2).Ref.Maximum
        yMax = plot.Axis(1).Ref.Maximum
        xMin = plot.Axis(2).Ref.Minimum
        yMin = plot.Axis(1).Ref.Minimum
        yRange = yMax - yMin
        xRange = xMax - xMin

        cellCount = 0
        If (count > 0) Then
            For pointIndex = 1 To count
                ' PollForCancel runs every 1000 points here and once per grid node below.
                If (pointIndex Mod 1000) = 0 Then ChartHelpers.PollForCancel()
                normX(pointIndex) = (points(pointIndex).X - xMin) / xRange
                normY(pointIndex) = (points(pointIndex).Y - yMin) / yRange
            Next
        End If

        ReDim distances(count), sortIndex(count)
        Dim neighborCount As Integer
        ' Only the nearest ObsPerGridPt points contribute to each node, or all of them when there
        ' are fewer.
        If (count > plot.ObsPerGridPt) Then
            neighborCount = plot.ObsPerGridPt
        Else
            neighborCount = count
        End If

        xStep = 1.0# / plot.GradientResolution
        yStep = 1.0# / plot.GradientResolution
        yCenter = yStep / 2.0#
        For rowIndex = 0 To plot.GradientResolution

            xCenter = xStep / 2.0#
            For colIndex = 0 To plot.GradientResolution
                ChartHelpers.PollForCancel()

                ' distances holds squared distances, and no square root is ever taken.
                For pointIndex = 1 To count
                    dx = normX(pointIndex) - xCenter
                    dy = normY(pointIndex) - yCenter
                    distances(pointIndex) = dx * dx + dy * dy
                Next

                ' The weighting loop takes the first neighborCount entries of sortIndex as the
                ' points to use.
                ArraySorter.ArgSortDoubles(count, distances, sortIndex)
                weightedSum = 0.0# : weightTotal = 0.0#

                For neighborIndex = 1 To neighborCount
                    ' Because distances are squared, raising them to SmoothFactor gives a weight
                    ' of 1 / d^(2*SmoothFactor). The 1.0E-20 floor keeps a point lying on the node
                    ' from dividing by zero and lets that point dominate the node.
                    scaledDistance = System.Math.Pow(System.Math.Abs(distances(sortIndex(neighborIndex))), plot.SmoothFactor)
                    If (scaledDistance < 1.0E-20) Then scaledDistance = 1.0E-20
                    weight = 1.0# / scaledDistance
                    weightedSum = weightedSum + points(sortIndex(neighborIndex)).Z * weight
                    weightTotal += weight
                Next

                ' With count 0 no neighbour is summed, so 0/0 gives NaN, which neither min/max
                ' comparison picks up.
                grid(colIndex, rowIndex) = weightedSum / weightTotal
                If (grid(colIndex, rowIndex) > maxValue) Then maxValue = grid(colIndex, rowIndex)
                If (grid(colIndex, rowIndex) < minValue) Then minValue = grid(colIndex, rowIndex)
                xCenters(colIndex) = xCenter * xRange + xMin
                yCenters(rowIndex) = yCenter * yRange + yMin
                cellCount += 1
                xCenter += xStep
            Next

            yCenter += yStep
        Next
    End Sub


    ''' <summary>
    ''' Uses the same nearest-neighbour inverse-distance estimate as BuildGridValues, on an
    ''' (XSlices+1) by (YSlices+1) grid. Its nodes sit exactly on the range ends, and no minimum or
    ''' maximum is tracked. For example, XSlices 4 gives normalised X positions 0, 0.25, 0.5, 0.75
    ''' and 1.
    ''' </summary>
    Private Sub BuildSmoothedGrid(ByVal count As Integer, ByVal points() As LegendStructures.PlotArrayType, ByRef xCenters() As Double, ByRef yCenters() As Double, ByRef grid(,) As Double, ByRef plot As ContourPlotType)

        Dim scaledDistance As Double
        Dim weight As Double

        Dim distances(count) As Double
        Dim xStep As Double
        Dim yStep As Double
        Dim cellCount As Integer
        Dim xPosition As Double
        Dim yPosition As Double

        Dim normX(count) As Double
        Dim normY(count) As Double
        Dim xMin As Double
        Dim yMin As Double
        Dim xMax As Double
        Dim yMax As Double
        Dim xRange As Double
        Dim yRange As Double
        Dim dx As Double
        Dim dy As Double
        Dim weightedSum As Double
        Dim weightTotal As Double
        Dim sortIndex(count) As Integer
        Dim pointIndex As Integer
        Dim neighborIndex As Integer
        Dim rowIndex As Integer
        Dim colIndex As Integer

        ReDim xCenters(plot.PlotData.XSlices), yCenters(plot.PlotData.YSlices), grid(plot.PlotData.XSlices, plot.PlotData.YSlices)
        xMax = plot.Axis(2).Ref.Maximum
        yMax = plot.Axis(1).Ref.Maximum
        xMin = plot.Axis(2).Ref.Minimum
        yMin = plot.Axis(1).Ref.Minimum
        yRange = yMax - yMin
        xRange = xMax - xMin

        cellCount = 0
        If (count > 0) Then
            For pointIndex = 1 To count
                ' Points are normalised by the Axis(2) X range and the Axis(1) Y range, and
                ' PollForCancel runs every 1000 points.
                If (pointIndex Mod 1000) = 0 Then ChartHelpers.PollForCancel()
                normX(pointIndex) = (points(pointIndex).X - xMin) / xRange
                normY(pointIndex) = (points(pointIndex).Y - yMin) / yRange
            Next
        End If

        ReDim distances(count), sortIndex(count)
        Dim neighborCount As Integer
        ' As in BuildGridValues, at most ObsPerGridPt of the nearest points feed each node.
        If (count > plot.ObsPerGridPt) Then
            neighborCount = plot.ObsPerGridPt
        Else
            neighborCount = count
        End If

        xStep = 1.0# / plot.PlotData.XSlices
        yStep = 1.0# / plot.PlotData.YSlices

        yPosition = 0.0#
        For rowIndex = 0 To plot.PlotData.YSlices

            xPosition = 0.0#


            For colIndex = 0 To plot.PlotData.XSlices

                ChartHelpers.PollForCancel()
                For pointIndex = 1 To count
                    dx = normX(pointIndex) - xPosition
                    dy = normY(pointIndex) - yPosition
                    distances(pointIndex) = dx * dx + dy * dy
                Next

                ArraySorter.ArgSortDoubles(count, distances, sortIndex)
                weightedSum = 0.0# : weightTotal = 0.0#

                For neighborIndex = 1 To neighborCount
                    ' Squared distance raised to SmoothFactor, floored at 1.0E-20, so a point
                    ' exactly on a node dominates it instead of dividing by zero.
                    scaledDistance = System.Math.Pow(System.Math.Abs(distances(sortIndex(neighborIndex))), plot.SmoothFactor)
                    If (scaledDistance < 1.0E-20) Then scaledDistance = 1.0E-20
                    weight = 1.0# / scaledDistance
                    weightedSum = weightedSum + points(sortIndex(neighborIndex)).Z * weight
                    weightTotal += weight
                Next

                grid(colIndex, rowIndex) = weightedSum / weightTotal
                ' Node positions are converted back to data units with the same ranges that
                ' normalised the points.
                xCenters(colIndex) = xPosition * xRange + xMin
                yCenters(rowIndex) = yPosition * yRange + yMin
                cellCount += 1
                xPosition += xStep
            Next
            yPosition += yStep
        Next

    End Sub


End Module
End Namespace
