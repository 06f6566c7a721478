' Turns loaded chart data into pixel positions and draws a grouped bar or dot chart onto a
' Graphics canvas, one layer per call. LoadBarData copies point values and axis bounds into
' chart.BarS. DrawBarLayer and DrawBarSymbols read those fields, so LoadBarData must run first.
' DrawBarLayer's drawStep selects what it paints: 12 fills or dot symbols, 13 borders or stems, 14
' data labels and 10 connect lines. Every call recomputes the same geometry, so the layers line
' up. Bars sit in groups along one axis and in subgroups within each group, and BarS.Stack picks
' side-by-side (0), overlaid (1) or stacked (2) placement.
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module BarChartRenderer
    ''' <summary>
    ''' Geometry is worked out for every bar on every call, whatever drawStep is, and only the
    ''' drawing blocks at the end depend on the step. Connect positions are gathered into a local
    ''' array during the bar loop and used at the end of the same call, so step 10 needs no earlier
    ''' call.
    ''' </summary>
    Private Sub DrawBarLayer(
                                             ByVal drawStep As Integer,
    ByVal chart As BarChartStructure,
    ByRef canvas As Graphics
)
        Dim groupWidth As Integer,
            connect As Connect0Structure(,),
            groupCount As Double, groupRatio As Double,
            groupOffsets() As Double,
            isPositive As Boolean, inRange As Boolean,
            xRange As Double, xScale As Double, yRange As Double, yScale As Double,
            direction As Integer, groupPos As Integer, grp As Integer,
            groupIndex As Integer, groupLeft As Integer, gap As Integer, barWidth As Integer,
            subStart As Integer, subEnd As Integer, subStep As Integer,
            drawOrder() As Integer,
            negSum As Double, prevNegSum As Double, posSum As Double, prevPosSum As Double,
            absValues() As Double, sortedIdx() As Integer,
            itemIndex As Integer, subIdx As Integer, revIdx As Integer, subValue As Integer,
            orderIdx As Integer, subgroup As Integer, dataIndex As Integer,
            dataFill As Integer, groupFill As Integer, fillGroup As Integer,
            barLeft As Integer, barRight As Integer, barCenter As Integer,
            posTop As Integer, posPrevTop As Integer, negTop As Integer, negPrevTop As Integer,
            zeroLoc As Integer, baseLoc As Integer, baseValue As Double,
            stackExtValue As Double, extValue As Double,
            barTop As Integer, fillLeft As Integer, fillRight As Integer, fillCenter As Integer,
            symbolX As Single, symbolY As Single,
            scaledY As Double, scaledMax As Double, scaledMin As Double,
            borderTop As Integer, borderLeft As Integer, borderRight As Integer, borderCenter As Integer,
            fillDirection As Integer,
            withinGroup As Integer, withinSub As Integer, withinCount As Integer, withinFill As Integer,
            withinPoints As Point(), withinMinMax As XYMinMaxType,
            betweenGroup As Integer, betweenSub As Integer, betweenCount As Integer, betweenFill As Integer,
            betweenPoints As Point(), betweenMinMax As XYMinMaxType
        ' With no points there is nothing to draw, and the arrays below are never sized from empty
        ' data.
        If chart.PlotData.PointCount < 1 Then Exit Sub
        xRange = Math.Abs(chart.BarS.XMax - chart.BarS.XMin)
        ' A zero-width group axis range becomes 1, so the divisions below cannot divide by zero.
        If xRange = 0 Then xRange = 1
        groupCount = chart.BoxData.NumGrp1s
        If groupCount = 0 Then groupCount = 1
        groupRatio = groupCount / xRange
        If chart.BoxData.NumGrp1s > 0 Then
            ' Example: the numeric axis spans 400 pixels, GapGroup is 20, there are four groups
            ' and the group range is 4. groupRatio is then 1 and the width is 400 * 0.8 / 4 * 1 =
            ' 80 pixels, rounded when stored as Integer.
            groupWidth = Math.Abs(chart.Meta.AxisLoc(chart.Meta.LoNum) - chart.Meta.AxisLoc(chart.Meta.HiNum)) * (1 - chart.GapGroup / 100) / chart.BoxData.NumGrp1s * groupRatio
        Else
            ' With no first-level groups, the whole gap-reduced axis length serves as one group.
            groupWidth = Math.Abs(chart.Meta.AxisLoc(chart.Meta.LoNum) - chart.Meta.AxisLoc(chart.Meta.HiNum)) * (1 - chart.GapGroup / 100) * groupRatio
        End If
        ' At least one pixel is kept, so bar widths derived from it stay positive.
        If groupWidth < 1 Then groupWidth = 1
        yRange = Math.Abs(chart.BarS.YMax - chart.BarS.YMin)
        If yRange <= 0 Then yRange = 1
        ' yScale is pixels per data unit along the value axis. A zero or negative span was forced
        ' to 1 just above.
        yScale = Math.Abs(chart.Meta.AxisLoc(chart.Meta.HighGroup) - chart.Meta.AxisLoc(chart.Meta.LowGroup)) / yRange
        ' xScale converts a group offset in axis units into pixels.
        xScale = Math.Abs(chart.Meta.AxisLoc(chart.Meta.HiNum) - chart.Meta.AxisLoc(chart.Meta.LoNum)) / xRange
        ' groupOffsets is 1-based and slot 0 is unused.
        ReDim groupOffsets(chart.BoxData.NumGrp1s)
        For grp = 1 To chart.BoxData.NumGrp1s
            ' Orientation 1 reverses the default group order, and ReverseGroupAxisOrder flips it
            ' again for either orientation. Example with 3 groups: under orientation 0 with no
            ' reversal, group 1 lands in slot 1; under orientation 1 with no reversal, it lands in
            ' slot 3.
            Select Case chart.PlotData.Orientation
                Case 0
                    If chart.ReverseGroupAxisOrder Then
                        groupPos = chart.BoxData.NumGrp1s - grp + 1
                    Else
                        groupPos = grp
                    End If
                Case 1
                    If chart.ReverseGroupAxisOrder Then
                        groupPos = grp
                    Else
                        groupPos = chart.BoxData.NumGrp1s - grp + 1
                    End If
            End Select
            ' The offset is the group's reference value measured from the minimum of the other
            ' group axis. It is later multiplied by xScale to give the group centre in pixels.
            groupOffsets(groupPos) = chart.Axis(chart.Meta.LowGroup).Ref.RefValue(grp) - chart.Axis(chart.Meta.HighGroup).Ref.Minimum
        Next grp
        ' Holds one zero-based cell per group and subgroup. Cells stay unloaded for bars whose
        ' value is -1.7E+308, and the connect loops skip them.
        ReDim connect(chart.BoxData.NumGrp1s - 1, chart.BoxData.NumGrp2s - 1)
        ' direction flips the sign of every pixel offset when the chart is rotated, so the same
        ' formulas serve both layouts.
        If chart.Meta.Rotated Then direction = -1 Else direction = 1
        For groupIndex = 1 To chart.BoxData.NumGrp1s
            If chart.Meta.Rotated Then
                ' groupLeft is the group centre minus half the group width. In the rotated case,
                ' offsets run the other way from the axis origin.
                groupLeft = chart.Meta.AxisLoc(chart.Meta.LoNum) - groupOffsets(groupIndex) * xScale - groupWidth / 2
            Else
                groupLeft = chart.Meta.AxisLoc(chart.Meta.LoNum) + groupOffsets(groupIndex) * xScale - groupWidth / 2
            End If
            ' Side-by-side mode splits the group width among the subgroups, while overlaid and
            ' stacked bars each take the full width.
            If chart.BarS.Stack = 0 Then
                barWidth = groupWidth / chart.BoxData.NumGrp2s
            Else
                barWidth = groupWidth
            End If
            ' gap is half the subgroup gap percentage of one bar and is applied on each side.
            ' Example: a 40-pixel bar with GapSubgroup 10 gives gap 2, and 36 is passed with 1 to
            ' SpecialFunctions.Add to form the drawn width.
            gap = barWidth * chart.GapSubgroup / 100 / 2
            'Adjust width for gaps between and ends
            barWidth = SpecialFunctions.Add(barWidth - gap * 2, 1)
            ' The running stack totals restart for each group, so stacks never carry over between
            ' groups.
            posSum = 0 : prevPosSum = 0 : negSum = 0 : prevNegSum = 0
            ReDim drawOrder(chart.BoxData.NumGrp2s)
            'Determine the order in which to draw columns.
            Select Case chart.PlotData.Orientation
                ' subStart is also compared with the subgroup number further down to detect the
                ' first bar of a group.
                Case 0
                    If chart.ReverseSubGroupOrder Then
                        subStart = chart.BoxData.NumGrp2s
                        subEnd = 1
                        subStep = -1
                    Else
                        subStart = 1
                        subEnd = chart.BoxData.NumGrp2s
                        subStep = 1
                    End If
                ' Under orientation 1, side-by-side bars run in reverse order by default, while
                ' overlaid and stacked bars keep the orientation 0 order.
                Case 1
                    If chart.BarS.Stack = 0 Then
                        If chart.ReverseSubGroupOrder Then
                            subStart = 1
                            subEnd = chart.BoxData.NumGrp2s
                            subStep = 1
                        Else
                            subStart = chart.BoxData.NumGrp2s
                            subEnd = 1
                            subStep = -1
                        End If
                    Else
                        If chart.ReverseSubGroupOrder Then
                            subStart = chart.BoxData.NumGrp2s
                            subEnd = 1
                            subStep = -1
                        Else
                            subStart = 1
                            subEnd = chart.BoxData.NumGrp2s
                            subStep = 1
                        End If
                    End If
            End Select
            ' Overlaid bars are ordered by absolute value, so a large negative bar sorts like a
            ' large positive one. Entries equal to -1.7E+308 count as 0.
            If chart.BarS.Stack = 1 Then
                ReDim absValues(chart.BoxData.NumGrp2s)
                For subIdx = 1 To chart.BoxData.NumGrp2s
                    itemIndex = chart.BoxData.iGroup(groupIndex, subIdx)
                    If chart.BarS.Y(itemIndex) <> -1.7E+308 Then absValues(subIdx) = Math.Abs(chart.BarS.Y(itemIndex)) Else absValues(subIdx) = 0
                Next subIdx
                ArraySorter.ArgSortDoubles(chart.BoxData.NumGrp2s, absValues, sortedIdx)
                'Large values should be plotted first
                Dim sortCount As Integer = 0
                ' The sorted indices are read from the last one back into drawOrder, which starts
                ' at slot 1.
                For revIdx = chart.BoxData.NumGrp2s To 1 Step -1
                    sortCount = sortCount + 1
                    drawOrder(sortCount) = sortedIdx(revIdx)
                Next revIdx
            Else
                ' Side-by-side and stacked modes simply walk the subgroups from subStart to
                ' subEnd.
                ReDim drawOrder(chart.BoxData.NumGrp2s)
                Dim orderCount As Integer = 0
                For subValue = subStart To subEnd Step subStep
                    orderCount = orderCount + 1
                    drawOrder(orderCount) = subValue
                Next subValue
            End If
            'Draw each bar
            For orderIdx = 1 To chart.BoxData.NumGrp2s
                subgroup = drawOrder(orderIdx)
                ' The totals before this bar are kept, so a stacked bar can start where the
                ' previous one ended. A total equal to -1.7E+308 is not copied.
                If posSum <> -1.7E+308 Then prevPosSum = posSum
                If negSum <> -1.7E+308 Then prevNegSum = negSum
                dataIndex = chart.BoxData.iGroup(groupIndex, subgroup)
                ' Three fill indices are derived from the data item, the group and the subgroup,
                ' each through GroupNum with 100. With a single factor, the subgroup fill is
                ' replaced by the group fill, so each group keeps one style.
                dataFill = AxisHelper.GroupNum(dataIndex, 100)
                groupFill = AxisHelper.GroupNum(groupIndex, 100)
                fillGroup = AxisHelper.GroupNum(subgroup, 100)
                If chart.NumFactors = 1 Then fillGroup = groupFill
                Select Case chart.BarS.Stack
                    Case 2 'Stacked: sum all Y's
                        If Not chart.BarS.Y(dataIndex) = -1.7E+308 Then
                            If chart.Meta.Rotated Then
                                barLeft = groupLeft - gap + groupWidth
                            Else
                                barLeft = groupLeft + gap
                            End If
                            ' Positive and negative values build separate totals, so a mixed stack
                            ' grows away from its base on both sides. Each addition happens in the
                            ' axis's scaled space: the running total is scaled, the new value is
                            ' scaled and added, and the sum is unscaled back.
                            If chart.BarS.Y(dataIndex) >= 0 Then
                                posSum = PlotFormFactory.ScaleValue(posSum, chart.Axis(chart.Meta.LoNum).Scale, chart.Axis(chart.Meta.LoNum).LogBaseId)
                                posSum = posSum + PlotFormFactory.ScaleValue(chart.BarS.Y(dataIndex), chart.Axis(chart.Meta.LoNum).Scale, chart.Axis(chart.Meta.LoNum).LogBaseId)
                                posSum = PlotFormFactory.UnscaleValue(posSum, chart.Axis(chart.Meta.LoNum).Scale, chart.Axis(chart.Meta.LoNum).LogBaseId)
                            Else
                                negSum = PlotFormFactory.ScaleValue(negSum, chart.Axis(chart.Meta.LoNum).Scale, chart.Axis(chart.Meta.LoNum).LogBaseId)
                                negSum = negSum + PlotFormFactory.ScaleValue(chart.BarS.Y(dataIndex), chart.Axis(chart.Meta.LoNum).Scale, chart.Axis(chart.Meta.LoNum).LogBaseId)
                                negSum = PlotFormFactory.UnscaleValue(negSum, chart.Axis(chart.Meta.LoNum).Scale, chart.Axis(chart.Meta.LoNum).LogBaseId)
                            End If
                        End If
                    Case 0
                        ' The first bar starts one gap in from the group edge, measured from the
                        ' far edge when rotated. Each later bar moves one drawn width plus two
                        ' gaps in the drawing direction. Example: with groupLeft 100, gap 2 and a
                        ' drawn width of 36, the lefts are 102, 142 and 182.
                        If subgroup = subStart Then
                            If chart.Meta.Rotated Then barLeft = groupLeft - gap + groupWidth Else barLeft = groupLeft + gap
                        Else
                            barLeft = barLeft + (barWidth + gap * 2) * direction
                        End If
                        ' Side-by-side and overlaid bars use their own value rather than a running
                        ' total.
                        posSum = chart.BarS.Y(dataIndex)
                    Case 1
                        ' All overlaid bars in a group share the same left edge.
                        If chart.Meta.Rotated Then barLeft = groupLeft - gap + groupWidth Else barLeft = groupLeft + gap
                        posSum = chart.BarS.Y(dataIndex)
                End Select
                If Not chart.BarS.Y(dataIndex) = -1.7E+308 Then
                    ' Only stacked mode routes negative values to the negative total. In the other
                    ' modes, every bar uses posSum whatever its sign.
                    isPositive = chart.BarS.Y(dataIndex) >= 0 Or Not chart.BarS.Stack = 2
                    ' barRight is barLeft plus width times direction, so rotated bars extend
                    ' toward smaller coordinates.
                    barRight = barLeft + barWidth * direction
                    If isPositive Then
                        ' inRange tests the bar's value, or its running total, against the numeric
                        ' axis limits. It gates only dot symbols and data labels, not fills or
                        ' borders.
                        inRange = posSum >= chart.Axis(chart.Meta.LoNum).Ref.Minimum And posSum <= chart.Axis(chart.Meta.LoNum).Ref.Maximum
                    Else
                        inRange = negSum >= chart.Axis(chart.Meta.LoNum).Ref.Minimum And negSum <= chart.Axis(chart.Meta.LoNum).Ref.Maximum
                    End If
                    If isPositive Then
                        ' This is the value-to-pixel rule used throughout: pixel equals the low
                        ' axis location minus (value - YMin) * yScale * direction. Example:
                        ' location 500, YMin 0, yScale 2 and a total of 30 give 440 when
                        ' unrotated.
                        posTop = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (posSum - chart.BarS.YMin) * yScale * direction
                        posPrevTop = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (prevPosSum - chart.BarS.YMin) * yScale * direction
                    Else
                        negTop = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (negSum - chart.BarS.YMin) * yScale * direction
                        negPrevTop = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (prevNegSum - chart.BarS.YMin) * yScale * direction
                    End If
                    barCenter = (barLeft + barRight) / 2
                    Select Case chart.BarFillDirection
                        Case ZENDEZO.Enums._BarFillDirection.Up
                            ' The subtracted term is zero, so the base sits exactly at the high or
                            ' low axis location.
                            zeroLoc = chart.Meta.AxisLoc(chart.Meta.HighGroup) - (chart.BarS.YMin - chart.BarS.YMin) * yScale * direction
                        Case ZENDEZO.Enums._BarFillDirection.Down
                            zeroLoc = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (chart.BarS.YMin - chart.BarS.YMin) * yScale * direction
                        Case Else
                            'Fill from the zero line
                            zeroLoc = PlotFormFactory.UnscaleValue(0, chart.Axis(chart.Meta.LoNum).Scale, chart.Axis(chart.Meta.LoNum).LogBaseId)
                            zeroLoc = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (zeroLoc - chart.BarS.YMin) * yScale * direction
                    End Select
                    'Store axis locations for connect feature
                    If Not chart.BarS.Y(dataIndex) = -1.7E+308 Then
                        ' Only the bar centre and its top pixel are stored. The connect loops read
                        ' Y(3) and no other Y slot.
                        With connect(groupIndex - 1, subgroup - 1)
                            .Loaded = True
                            ReDim .FillGrp(2) : .FillGrp(0) = dataFill : .FillGrp(1) = groupFill : .FillGrp(2) = fillGroup
                            ReDim .Y(3) : .X = barCenter
                            If isPositive Then .Y(3) = posTop Else .Y(3) = negTop
                        End With
                    End If
                    Select Case chart.BarS.Stack
                        Case 2 'Stacked bars start at the top of the previous bar
                            ' The first bar of a stack starts at the first extension line when one
                            ' exists, otherwise at zeroLoc. Later bars start at the previous top
                            ' on the same side of zero. baseValue is kept alongside baseLoc
                            ' because it is passed to DrawDataLabel.
                            If subgroup = subStart Then
                                If chart.NumExtensionLines > 0 Then
                                    stackExtValue = PlotFormFactory.UnscaleValue(chart.ExtensionLines(1).Value, chart.Axis(chart.Meta.LoNum).Scale, chart.Axis(chart.Meta.LoNum).LogBaseId) 'where to draw
                                    baseLoc = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (stackExtValue - chart.BarS.YMin) * yScale * direction
                                    baseValue = chart.ExtensionLines(1).Value 'make bottom column
                                Else
                                    baseLoc = zeroLoc : baseValue = chart.BarS.YMin
                                End If
                            Else
                                If isPositive Then
                                    baseLoc = posPrevTop : baseValue = prevPosSum
                                Else
                                    baseLoc = negPrevTop : baseValue = prevNegSum
                                End If
                            End If
                        Case Else
                            ' In the other modes, the first extension line becomes the base only
                            ' when CustomExtendLine is not No. Otherwise bars grow from zeroLoc.
                            If chart.NumExtensionLines > 0 Then
                                If Not chart.CustomExtendLine = ZENDEZO.Enums._CustomExtendLine.No Then
                                    extValue = PlotFormFactory.UnscaleValue(chart.ExtensionLines(1).Value, chart.Axis(chart.Meta.LoNum).Scale, chart.Axis(chart.Meta.LoNum).LogBaseId) 'where to draw
                                    baseLoc = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (extValue - chart.BarS.YMin) * yScale * direction
                                    baseValue = chart.ExtensionLines(1).Value 'make bottom column
                                Else
                                    baseLoc = zeroLoc : baseValue = chart.BarS.YMin
                                End If
                            Else
                                baseLoc = zeroLoc : baseValue = chart.BarS.YMin
                            End If
                    End Select
                    'Draw fills and symbols
                    If drawStep = 12 Then
                        If isPositive Then
                            ' barTop repeats the top pixel computed earlier for the chosen side.
                            barTop = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (posSum - chart.BarS.YMin) * yScale * direction
                        Else
                            barTop = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (negSum - chart.BarS.YMin) * yScale * direction
                        End If
                        ' ComputeBarPositions receives the bar edges, the object count, this
                        ' step's ObjOrder entry and the percent width, and returns the fill edges
                        ' and centre.
                        LegendDrawing.ComputeBarPositions(barLeft, barRight, 0, chart.NumObjects, chart.ObjOrder(drawStep), chart.BarS.PercentWidth, 0, fillLeft, fillRight, fillCenter)
                        Select Case chart.BarS.BarOrDot
                            Case ZENDEZO.Enums._BarOrDot.Bar
                                'Draw fill
                                If chart.BarS.ShowFill Then AxisHelper.DrawFillGroupInRect(chart.Meta.Rotated, fillGroup, chart.BarS.FillGroups, fillLeft, fillRight, baseLoc, barTop, chart.Meta, canvas)
                            ' Dot mode draws only symbols that are in range, centred on the fill
                            ' centre at the bar's top.
                            Case ZENDEZO.Enums._BarOrDot.Dot
                                If chart.BarS.ShowSymbol Then
                                    If inRange Then
                                        symbolX = fillCenter : symbolY = barTop
                                        AxisHelper.DrawSymbolGroup(fillGroup, chart.BarS.SymGroups, chart.BarS.FillGroups, symbolX, symbolY, chart.Meta, canvas)
                                    End If
                                End If
                        End Select
                    End If
                    'Draw data labels
                    If drawStep = 14 Then
                        If chart.DataLabel.Active = 1 Then
                            ' Labels are drawn for in-range bars, or for every bar when
                            ' DataLabelPosition is 2.
                            If inRange Or chart.DataLabelPosition = 2 Then
                                With chart.Axis(chart.Meta.LoNum)
                                    ' The minimum, maximum and this value are all converted into
                                    ' the axis's scaled space, so auto decimals and the label text
                                    ' rest on scaled values.
                                    scaledMax = PlotFormFactory.ScaleValue(chart.BarS.YMax, .Scale, .LogBaseId)
                                    scaledMin = PlotFormFactory.ScaleValue(chart.BarS.YMin, .Scale, .LogBaseId)
                                    scaledY = PlotFormFactory.ScaleValue(chart.BarS.Y(dataIndex), .Scale, .LogBaseId)
                                    If chart.DataLabelFormat.DecimalsAuto Then
                                        AxisHelper.SetAutoDecimals(scaledMin, scaledMax, chart.DataLabelFormat)
                                    Else
                                        ' Fixed decimals copy the custom count. RefreshFormat then
                                        ' runs in both cases before the text is formatted.
                                        chart.DataLabelFormat.NumDecimals = chart.DataLabelFormat.NumCustomDecimals
                                    End If
                                    chart.DataLabelFormat.RefreshFormat()
                                    chart.DataLabel.Text = ListSamples.FormatVariant(scaledY, chart.DataLabelFormat)
                                    If isPositive Then
                                        ' DrawDataLabel receives the running total and the base
                                        ' value, while the label text shows this bar's own value.
                                        AxisHelper.DrawDataLabel(chart.Formtype, posSum, chart.BarS.YMin, baseValue, chart.Meta.Rotated, chart.DataLabel, chart.DataLabelPosition, barCenter, chart.Axis(chart.Meta.LoVert), chart.Axis(chart.Meta.LoHort), canvas)
                                    Else
                                        AxisHelper.DrawDataLabel(chart.Formtype, negSum, chart.BarS.YMin, baseValue, chart.Meta.Rotated, chart.DataLabel, chart.DataLabelPosition, barCenter, chart.Axis(chart.Meta.LoVert), chart.Axis(chart.Meta.LoHort), canvas)
                                    End If
                                End With
                            End If
                        End If
                    End If
                    If drawStep = 13 Then
                        If isPositive Then
                            borderTop = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (posSum - chart.BarS.YMin) * yScale * direction
                        Else
                            borderTop = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (negSum - chart.BarS.YMin) * yScale * direction
                        End If
                        LegendDrawing.ComputeBarPositions(barLeft, barRight, 0, chart.NumObjects, chart.ObjOrder(drawStep), chart.BarS.PercentWidth, 0, borderLeft, borderRight, borderCenter)
                        Select Case chart.BarS.BarOrDot
                            Case ZENDEZO.Enums._BarOrDot.Bar
                                'Draw border
                                If chart.BarS.ShowBorder Then

                                    ' Unrotated, fillDirection is 3 when borderTop is greater than
                                    ' baseLoc and 2 otherwise. Rotation swaps the two.
                                    If chart.Meta.Rotated Then
                                        If borderTop > baseLoc Then fillDirection = 2 Else fillDirection = 3
                                    Else
                                        If borderTop > baseLoc Then fillDirection = 3 Else fillDirection = 2
                                    End If
                                    AxisHelper.DrawFilledDirectionalLine(chart.Meta.Rotated, fillGroup, _
                                            borderLeft, borderRight, baseLoc, borderTop, fillDirection, chart.BarS.Border.Line, chart.BarS.FillGroups, chart.Meta, canvas)

                                End If
                            Case ZENDEZO.Enums._BarOrDot.Dot
                                If chart.BarS.ShowLine Then
                                    ' Dot mode draws a line from the base to the top along the bar
                                    ' centre, styled by the symbol groups converted to fill
                                    ' groups.
                                    AxisHelper.DrawConditionalFill(chart.Meta.Rotated, chart.Meta.VertDirection, fillGroup, borderCenter, baseLoc, borderCenter, borderTop, chart.BarS.Line.Line, AxisHelper.ToFillGroups(chart.BarS.SymGroups), chart.Meta, canvas)
                                End If
                        End Select
                    End If
                End If
            Next orderIdx
        Next groupIndex
        ' Connect lines use the positions stored during the bar loop of this same call.
        If drawStep = 10 Then
            'Draw connect lines within groups
            If chart.BarS.ShowConnectWithinMeans Then
                For withinGroup = 1 To chart.BoxData.NumGrp1s
                    ReDim withinPoints(chart.BoxData.NumGrp2s - 1)
                    ' The count starts at -1, so it ends as the last used index. A line needs at
                    ' least two loaded points, hence the test for greater than 0.
                    withinCount = -1
                    For withinSub = 1 To chart.BoxData.NumGrp2s
                        With connect(withinGroup - 1, withinSub - 1)
                            If .Loaded Then
                                ' The line takes the group fill of the last loaded bar in the
                                ' group.
                                withinFill = .FillGrp(1)
                                withinCount = withinCount + 1
                                ChartRenderer2.SetPoint(withinPoints(withinCount), chart.Meta.Rotated, .X, .Y(3), withinMinMax)
                            End If
                        End With
                    Next withinSub
                    If withinCount > 0 Then
                        ' Trims the array to the loaded points. DrawSymbolSeries receives the last
                        ' index, which is one less than the point count.
                        ReDim Preserve withinPoints(withinCount)
                        ' Bar mode styles the line from the fill groups, and dot mode from the
                        ' symbol groups.
                        If chart.BarS.BarOrDot = ZENDEZO.Enums._BarOrDot.Bar Then
                            AxisHelper.DrawSymbolSeries(0, withinFill, chart.BarS.ConnectWithinMeans.Line, chart.BarS.FillGroups, withinCount, withinPoints, withinMinMax, chart.Meta, canvas)
                        Else
                            AxisHelper.DrawSymbolSeries(0, withinFill, chart.BarS.ConnectWithinMeans.Line, chart.BarS.SymGroups, withinCount, withinPoints, withinMinMax, chart.Meta, canvas)
                        End If
                    End If
                Next withinGroup
            End If
            'Draw connect lines between groups
            If chart.BarS.ShowConnectBetweenMeans Then
                ' Between-group lines join the same subgroup across all groups, one line per
                ' subgroup, with the same at-least-two-points rule.
                For betweenSub = 1 To chart.BoxData.NumGrp2s
                    ReDim betweenPoints(chart.BoxData.NumGrp1s - 1)
                    betweenCount = -1
                    For betweenGroup = 1 To chart.BoxData.NumGrp1s
                        With connect(betweenGroup - 1, betweenSub - 1)
                            If .Loaded Then
                                ' With one factor, every between line uses fill 1. Otherwise it
                                ' uses the subgroup fill stored for the bar.
                                If chart.NumFactors = 1 Then betweenFill = 1 Else betweenFill = .FillGrp(2)
                                betweenCount = betweenCount + 1
                                ChartRenderer2.SetPoint(betweenPoints(betweenCount), chart.Meta.Rotated, .X, .Y(3), betweenMinMax)
                            End If
                        End With
                    Next betweenGroup
                    If betweenCount > 0 Then
                        ReDim Preserve betweenPoints(betweenCount)
                        If chart.BarS.BarOrDot = ZENDEZO.Enums._BarOrDot.Bar Then
                            AxisHelper.DrawSymbolSeries(0, betweenFill, chart.BarS.ConnectBetweenMeans.Line, chart.BarS.FillGroups, betweenCount, betweenPoints, betweenMinMax, chart.Meta, canvas)
                        Else
                            AxisHelper.DrawSymbolSeries(0, betweenFill, chart.BarS.ConnectBetweenMeans.Line, chart.BarS.SymGroups, betweenCount, betweenPoints, betweenMinMax, chart.Meta, canvas)
                        End If
                    End If
                Next betweenSub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws one symbol per data point at its group's centre, only on drawStep 12, when ShowSymbol
    ''' is on and the value lies within the numeric axis limits. Unlike DrawBarLayer, it applies no
    ''' orientation reversal, bar width or gap, so all symbols of a group share one position along
    ''' the group axis.
    ''' </summary>
    Private Sub DrawBarSymbols(
                                             ByVal drawStep As Integer,
    ByVal chart As BarChartStructure,
    ByVal plotArray() As PlotArrayType,
    ByRef canvas As Graphics
)
        Dim grp1 As Integer, grp2 As Integer, fillGroup As Integer,
            groupOffsets() As Double,
            direction As Integer,
            symbolX As Single, symbolY As Single,
            xRange As Double, xScale As Double, yRange As Double, yScale As Double,
            value As Double, inRange As Boolean,
            grp As Integer, item As Integer

        If chart.PlotData.PointCount < 1 Then Exit Sub
        xRange = Math.Abs(chart.BarS.XMax - chart.BarS.XMin)
        If xRange <= 0 Then xRange = 1
        xScale = Math.Abs(chart.Meta.AxisLoc(chart.Meta.HiNum) - chart.Meta.AxisLoc(chart.Meta.LoNum)) / xRange
        yRange = Math.Abs(chart.BarS.YMax - chart.BarS.YMin)
        If yRange <= 0 Then yRange = 1
        yScale = Math.Abs(chart.Meta.AxisLoc(chart.Meta.HighGroup) - chart.Meta.AxisLoc(chart.Meta.LowGroup)) / yRange
        ' Offsets are indexed directly by group number, with slot 0 unused.
        ReDim groupOffsets(chart.BoxData.NumGrp1s)
        For grp = 1 To chart.BoxData.NumGrp1s
            groupOffsets(grp) = chart.Axis(chart.Meta.LowGroup).Ref.RefValue(grp) - chart.Axis(chart.Meta.HighGroup).Ref.Minimum
        Next grp
        If chart.Meta.Rotated Then direction = -1 Else direction = 1
        For item = 1 To chart.PlotData.PointCount
            grp1 = plotArray(item).Grp1 : grp2 = plotArray(item).Grp2
            ' BarS.Y uses the same item numbering as plotArray, which is how LoadBarData fills it.
            value = chart.BarS.Y(item)
            If chart.Meta.Rotated Then symbolX = chart.Meta.AxisLoc(chart.Meta.LoNum) - groupOffsets(grp1) * xScale Else symbolX = chart.Meta.AxisLoc(chart.Meta.LoNum) + groupOffsets(grp1) * xScale
            ' Uses the same value-to-pixel rule as DrawBarLayer, with the raw value rather than a
            ' stacked total.
            symbolY = chart.Meta.AxisLoc(chart.Meta.LowGroup) - (value - chart.BarS.YMin) * yScale * direction
            inRange = value >= chart.Axis(chart.Meta.LoNum).Ref.Minimum And value <= chart.Axis(chart.Meta.LoNum).Ref.Maximum
            If drawStep = 12 Then
                If chart.BarS.ShowSymbol Then
                    If inRange Then
                        ' Single-factor charts take their style from the first-level group, and
                        ' others from the second-level group.
                        If chart.NumFactors = 1 Then fillGroup = AxisHelper.GroupNum(grp1, 100) Else fillGroup = AxisHelper.GroupNum(grp2, 100)
                        AxisHelper.DrawSymbolGroup(fillGroup, chart.BarS.SymGroups, chart.BarS.FillGroups, symbolX, symbolY, chart.Meta, canvas)
                    End If
                End If
            End If
        Next item
    End Sub
    ''' <summary>
    ''' Copies the point count, group count and axis bounds into BarS, and builds the Y array that
    ''' both draw routines read. chart is passed ByRef, so the filled fields reach the caller.
    ''' </summary>
    Private Sub LoadBarData(
    ByRef chart As BarChartStructure,
    ByVal plotArray() As PlotArrayType
)
        Dim item As Integer
        'Load plot data
        With chart
            .BarS.N = .PlotData.PointCount
            .BarS.NumGroups = .PlotData.NumGroups
            .BarS.YMin = .Axis(.Meta.LoNum).Ref.Minimum
            .BarS.YMax = .Axis(.Meta.LoNum).Ref.Maximum
            .BarS.XMin = .Axis(.Meta.LowGroup).Ref.Minimum
            .BarS.XMax = .Axis(.Meta.LowGroup).Ref.Maximum
            .BarS.NumGroupsActive = .BarS.NumGroups
            ' Y runs from 1 to N, and slot 0 is unused.
            ReDim .BarS.Y(.BarS.N)
            For item = 1 To .BarS.N
                ' Values are unscaled through the numeric axis scale. The drawing code scales them
                ' again wherever it works in axis space, as in stacking and labels.
                .BarS.Y(item) = PlotFormFactory.UnscaleValue(plotArray(item).Y, .Axis(.Meta.LoNum).Scale, .Axis(.Meta.LoNum).LogBaseId)
            Next item
        End With
    End Sub
End Module
End Namespace
