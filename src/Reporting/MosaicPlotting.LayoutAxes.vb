' Computes the page geometry of a plot frame from the outer margins inward. On each side it stacks
' the titles, an outside legend band, the axis label, the reference labels, the tick band and half
' the axis line width, with the data area in between. The top and left sides are built from the
' outer edge toward the data area, while the bottom and right sides are built from the data edge
' outward, so every coordinate grows down and to the right. Results land in plot.Meta and in
' plot.Legend's Top and Left. The legend is aligned only after all four sides are known, and axis
' crossing positions are resolved last from the finished axis line centres.
Namespace Reporting
Partial Module MosaicPlotting
    ''' <summary>
    ''' Fills the layout fields of plot from its settings, using canvas only to measure and lay out
    ''' text. Because plot is passed ByRef, every assignment reaches the caller's variable even if
    ''' MosaicPlotStructure is a value type. Margins, data size, label rotations, tick settings and
    ''' legend options must already be set, and the Meta locations written here are read back later
    ''' in this same method.
    ''' </summary>
    Friend Sub LayoutAxes(ByRef plot As MosaicPlotStructure, ByRef canvas As Graphics)
        Dim bottomSide, topAxis, rightAxis As Integer
        Dim layType, leftSide, bottomAxis, leftAxis, rightSide, topSide As Integer
        Dim bottomPos, rightPos, majorTick, minorTick, topAngle, bottomAngle As Integer
        Dim leftLabelLength, leftLabelDepth, leftAngle, rightAngle, rightLabelLength, rightLabelDepth As Integer
        Dim spanHeight, spanWidth, midHeight, sideHeight As Integer
        Dim lowHeight, midWidth, endWidth As Integer
        Dim leftTextLength, leftTextDepth, rightTextLength, rightTextDepth As Integer
        ' Sides and axes share one numbering (0 left, 1 right, 2 top, 3 bottom), and every Meta,
        ' margin and iExtend array below is indexed by it.
        topSide = 2 : bottomSide = 3
        leftSide = 0 : rightSide = 1 : topAxis = 2 : bottomAxis = 3 : rightAxis = 1 : leftAxis = 0
        ' Records each axis line's Active flag in Meta next to the positions computed below.
        plot.Meta.iAxisActive(topAxis) = plot.Axis(topAxis).Line.Active
        plot.Meta.iAxisActive(bottomAxis) = plot.Axis(bottomAxis).Line.Active
        plot.Meta.iAxisActive(leftAxis) = plot.Axis(leftAxis).Line.Active
        plot.Meta.iAxisActive(rightAxis) = plot.Axis(rightAxis).Line.Active
        ' Top side, outer to inner: the plot region starts at the top margin, and AxisLoc(topSide)
        ' then serves as a running cursor moved down past each element.
        plot.Meta.iPlot(topSide) = plot.PD.Margin(topSide)
        plot.Meta.AxisLoc(topSide) = plot.PD.Margin(topSide)
        ' Title lines are the outermost top elements, so they are laid out first from the cursor,
        ' each with its own Meta slot.
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(topSide), plot.Meta.Title1(topSide), canvas, plot.Labs.Title1(topSide))
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(topSide), plot.Meta.Title2(topSide), canvas, plot.Labs.Title2(topSide))
        ' An outside legend with code 0, 1, 2, 13 or 14 reserves a band above the axis: the top
        ' margin, then the legend's Top, then its height plus bottom margin. Code 13 is also in
        ' the left list and 14 in the right list, so those codes take space on two sides.
        If (plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0) Then
            Select Case plot.Legend.Position
                Case 0, 1, 2, 13, 14
                    plot.Meta.AxisLoc(topSide) = plot.Meta.AxisLoc(topSide) + plot.Legend.Margin(topSide)
                    plot.Legend.Top = plot.Meta.AxisLoc(topSide)
                    plot.Meta.AxisLoc(topSide) = plot.Meta.AxisLoc(topSide) + (plot.Legend.Height + plot.Legend.Margin(bottomSide))
            End Select
        End If
        ' The axis label sits outside the reference labels, so it is laid out before them on this
        ' side.
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(topSide), plot.Meta.AxisLabelLoc(topSide), canvas, plot.Axis(topAxis).Label)
        ' layType picks which entry of the per-layout Rotation and margin arrays applies to these
        ' reference labels.
        layType = plot.Axis(topAxis).Ref.Label.LayType
        If plot.Axis(topAxis).Ref.Active Then
            ' Unrotated labels add their height. Rotated ones add the vertical extent of a tilted
            ' box, with the angle taken from vertical: a rotation of -30 gives an angle of 60, so
            ' the extent is LabWidth*Cosine(60) plus LabHeight/2 times Sine(60).
            If plot.Axis(topAxis).Ref.Label.Rotation(layType) = 0 Then
                plot.Meta.AxisLoc(topSide) = plot.Meta.AxisLoc(topSide) + plot.Axis(topAxis).Ref.LabHeight
            Else
                topAngle = 90 - System.Math.Abs(plot.Axis(topAxis).Ref.Label.Rotation(layType))
                plot.Meta.AxisLoc(topSide) = plot.Meta.AxisLoc(topSide) + (plot.Axis(topAxis).Ref.LabWidth * GeometryMath.Cosine(topAngle) + (plot.Axis(topAxis).Ref.LabHeight / 2) * GeometryMath.Sine(topAngle))
            End If
            plot.Meta.AxisLoc(topSide) = plot.Meta.AxisLoc(topSide) + (plot.Axis(topAxis).Ref.Label.MarginAbove(layType) + plot.Axis(topAxis).Ref.Label.MarginBelow(layType))
        End If
        ' The major, minor and data tick lengths are combined into one tick band between the
        ' reference labels and the axis line.
        majorTick = GeometryMath.GetTickLength(plot.Axis(topAxis).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(topAxis).TickMinor)
        plot.Meta.AxisLoc(topSide) = plot.Meta.AxisLoc(topSide) + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(topAxis).DataTickLength)
        ' Half the line width is added, so AxisLineLoc ends up at the stroke's centre. Assigning
        ' the Double quotient to an Integer rounds ties to even: a width of 3 gives 1.5, rounded
        ' to 2, and a width of 1 gives 0.5, rounded to 0.
        If plot.Axis(topAxis).Line.Active <> 0 Then
            plot.Meta.AxisLoc(topSide) = plot.Meta.AxisLoc(topSide) + plot.Axis(topAxis).Line.Group(0).Style.Width / 2
        End If
        plot.Meta.AxisLineLoc(topSide) = plot.Meta.AxisLoc(topSide)
        ' The top data edge lies iExtend(bottomSide) past the line centre, and the bottom line
        ' lies iExtend(topSide) past the bottom data edge. Each side uses the opposite index, and
        ' the legend nudges near the end undo exactly these amounts.
        plot.Meta.AxisLoc(topSide) = plot.Meta.AxisLoc(topSide) + plot.Meta.iExtend(bottomSide)
        layType = plot.Legend.Label.LayType
        ' LegendTop is the top data edge plus the legend label's margins and a spacing derived
        ' from the legend font size.
        plot.Meta.LegendTop = plot.Meta.AxisLoc(topSide) + plot.Legend.Label.MarginAbove(layType) + plot.Legend.Label.MarginBelow(layType)
        plot.Meta.LegendTop = plot.Meta.LegendTop + AxisScaling.GetSpacingFactor(plot.Legend.Label.Font.Size)
        ' DataHeight fixes the bottom data edge. From here bottomPos walks outward, in the reverse
        ' order of the top side. For example, a top edge of 120 and a DataHeight of 300 give a
        ' bottom edge of 420.
        plot.Meta.AxisLoc(bottomSide) = plot.Meta.AxisLoc(topSide) + plot.PD.DataHeight
        bottomPos = plot.Meta.AxisLoc(bottomSide)
        bottomPos = bottomPos + plot.Meta.iExtend(topSide)
        ' As on the top side, the bottom line centre sits next to the extension, with half the
        ' stroke and then the ticks outside it.
        plot.Meta.AxisLineLoc(bottomSide) = bottomPos
        If plot.Axis(bottomAxis).Line.Active <> 0 Then
            bottomPos = bottomPos + plot.Axis(bottomAxis).Line.Group(0).Style.Width / 2
        End If
        majorTick = GeometryMath.GetTickLength(plot.Axis(bottomAxis).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(bottomAxis).TickMinor)
        bottomPos = bottomPos + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(bottomAxis).DataTickLength)
        ' Reference label depth follows the same rule as on the top side.
        If plot.Axis(bottomAxis).Ref.Active <> 0 Then
            layType = plot.Axis(bottomAxis).Ref.Label.LayType
            If plot.Axis(bottomAxis).Ref.Label.Rotation(layType) = 0 Then
                bottomPos = bottomPos + plot.Axis(bottomAxis).Ref.LabHeight
            Else
                bottomAngle = 90 - System.Math.Abs(plot.Axis(bottomAxis).Ref.Label.Rotation(layType))
                bottomPos = bottomPos + (plot.Axis(bottomAxis).Ref.LabWidth * GeometryMath.Cosine(bottomAngle) + (plot.Axis(bottomAxis).Ref.LabHeight / 2) * GeometryMath.Sine(bottomAngle))
            End If
            bottomPos = bottomPos + (plot.Axis(bottomAxis).Ref.Label.MarginAbove(layType) + plot.Axis(bottomAxis).Ref.Label.MarginBelow(layType))
        End If
        ' The axis label goes outside the reference labels, so it is laid out after them when
        ' walking outward.
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.AxisLabelLoc(bottomSide), canvas, plot.Axis(bottomAxis).Label)
        ' Outside legend codes 3, 4, 5, 15 and 16 reserve a band below the axis label, mirroring
        ' the top band.
        If (plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0) Then
            Select Case plot.Legend.Position
                Case 3, 4, 5, 15, 16
                    bottomPos = bottomPos + plot.Legend.Margin(topSide)
                    plot.Legend.Top = bottomPos
                    bottomPos = bottomPos + (plot.Legend.Height + plot.Legend.Margin(bottomSide))
            End Select
        End If
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.Title1(bottomSide), canvas, plot.Labs.Title1(bottomSide))
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.Title2(bottomSide), canvas, plot.Labs.Title2(bottomSide))
        ' iPlot(bottomSide) is the outer end of the bottom content, and Meta.Bottom adds the
        ' bottom margin: a bottomPos of 520 with a margin of 20 gives 540.
        plot.Meta.iPlot(bottomSide) = bottomPos
        plot.Meta.Bottom = bottomPos + plot.PD.Margin(bottomSide)
        ' Left side, outer to inner along x: margin, titles, legend band, axis label, reference
        ' labels, ticks, then the line.
        plot.Meta.AxisLoc(leftSide) = plot.PD.Margin(leftSide)
        plot.Meta.iPlot(leftSide) = plot.Meta.AxisLoc(leftSide)
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(leftSide), plot.Meta.Title1(leftSide), canvas, plot.Labs.Title1(leftSide))
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(leftSide), plot.Meta.Title2(leftSide), canvas, plot.Labs.Title2(leftSide))
        ' Outside legend codes 6, 7, 8, 13 and 15 reserve a left band, using the legend's Width
        ' rather than its Height.
        If (plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0) Then
            Select Case plot.Legend.Position
                Case 6, 7, 8, 13, 15
                    plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + plot.Legend.Margin(leftSide)
                    plot.Legend.Left = plot.Meta.AxisLoc(leftSide)
                    plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + (plot.Legend.Width + plot.Legend.Margin(rightSide))
            End Select
        End If
        ' The axis label counts only when it is active and its text is non-empty. A rotation value
        ' of 3 takes its own path: the text is measured, and only its depth plus margins is
        ' reserved here.
        If (Len(plot.Axis(leftAxis).Label.Text) > 0) And plot.Axis(leftAxis).Label.Active Then
            layType = plot.Axis(leftAxis).Label.LayType
            If plot.Axis(leftAxis).Label.Rotation(layType) = 3 Then
                ' leftLabelDepth, the measured extent across the axis, is the band width reserved
                ' for this label.
                ChartRenderer2.MeasureTextLineRounded(plot.Axis(leftAxis).Label, leftLabelDepth, leftLabelLength, canvas)
                plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + plot.Axis(leftAxis).Label.MarginAbove(layType)
                ' For this rotation the label's x position is recorded directly after its upper
                ' margin. Its y position is set near the end of the method, once the data edges
                ' are known.
                plot.Meta.AxisLabelLoc(leftSide) = plot.Meta.AxisLoc(leftSide)
                plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + (leftLabelDepth + plot.Axis(leftAxis).Label.MarginBelow(layType))
            Else
                PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(leftSide), plot.Meta.AxisLabelLoc(leftSide), canvas, plot.Axis(leftAxis).Label)
            End If
        End If
        ' Horizontal reference labels add their width and ±90 labels add their height. Other
        ' angles use the tilted-box extent with the angle taken from horizontal: a rotation of 45
        ' gives LabWidth*Cosine(45) + LabHeight/2*Sine(45).
        If plot.Axis(leftAxis).Ref.Active Then
            layType = plot.Axis(leftAxis).Ref.Label.LayType
            If plot.Axis(leftAxis).Ref.Label.Rotation(layType) = 90 Then
                plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + plot.Axis(leftAxis).Ref.LabHeight
            ElseIf plot.Axis(leftAxis).Ref.Label.Rotation(layType) = -90 Then
                plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + plot.Axis(leftAxis).Ref.LabHeight
            ElseIf plot.Axis(leftAxis).Ref.Label.Rotation(layType) = 0 Then
                plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + plot.Axis(leftAxis).Ref.LabWidth
            Else
                leftAngle = System.Math.Abs(plot.Axis(leftAxis).Ref.Label.Rotation(layType))
                plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + (plot.Axis(leftAxis).Ref.LabWidth * GeometryMath.Cosine(leftAngle) + (plot.Axis(leftAxis).Ref.LabHeight / 2) * GeometryMath.Sine(leftAngle))
            End If
            plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + (plot.Axis(leftAxis).Ref.Label.MarginAbove(layType) + plot.Axis(leftAxis).Ref.Label.MarginBelow(layType))
        End If
        ' The tick band and half the line width come before the line centre, as on the top side.
        majorTick = GeometryMath.GetTickLength(plot.Axis(leftAxis).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(leftAxis).TickMinor)
        plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(leftAxis).DataTickLength)
        If plot.Axis(leftAxis).Line.Active <> 0 Then
            plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + plot.Axis(leftAxis).Line.Group(0).Style.Width / 2
        End If
        plot.Meta.AxisLineLoc(leftSide) = plot.Meta.AxisLoc(leftSide)
        ' The left data edge lies iExtend(leftSide) past the line centre.
        plot.Meta.AxisLoc(leftSide) = plot.Meta.AxisLoc(leftSide) + plot.Meta.iExtend(leftSide)
        ' DataWidth fixes the right data edge: a left edge of 90 and a DataWidth of 400 give 490.
        plot.Meta.AxisLoc(rightSide) = plot.Meta.AxisLoc(leftSide) + plot.PD.DataWidth
        rightPos = plot.Meta.AxisLoc(rightSide)
        ' rightPos walks outward from the right data edge: extension, line centre, half the
        ' stroke, ticks, reference labels, axis label, legend and titles.
        rightPos = rightPos + plot.Meta.iExtend(rightSide)
        plot.Meta.AxisLineLoc(rightSide) = rightPos
        majorTick = GeometryMath.GetTickLength(plot.Axis(rightAxis).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(rightAxis).TickMinor)
        rightPos = rightPos + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(rightAxis).DataTickLength)
        If plot.Axis(rightAxis).Line.Active <> 0 Then
            rightPos = rightPos + plot.Axis(rightAxis).Line.Group(0).Style.Width / 2
        End If
        ' Reference label width uses the same rotation cases as on the left side.
        If plot.Axis(rightAxis).Ref.Active <> 0 Then
            layType = plot.Axis(rightAxis).Ref.Label.LayType
            If plot.Axis(rightAxis).Ref.Label.Rotation(layType) = 90 Then
                rightPos = rightPos + plot.Axis(rightAxis).Ref.LabHeight
            ElseIf plot.Axis(rightAxis).Ref.Label.Rotation(layType) = -90 Then
                rightPos = rightPos + plot.Axis(rightAxis).Ref.LabHeight
            ElseIf plot.Axis(rightAxis).Ref.Label.Rotation(layType) = 0 Then
                rightPos = rightPos + plot.Axis(rightAxis).Ref.LabWidth
            Else
                rightAngle = System.Math.Abs(plot.Axis(rightAxis).Ref.Label.Rotation(layType))
                rightPos = rightPos + (plot.Axis(rightAxis).Ref.LabWidth * GeometryMath.Cosine(rightAngle) + (plot.Axis(rightAxis).Ref.LabHeight / 2) * GeometryMath.Sine(rightAngle))
            End If
            rightPos = rightPos + (plot.Axis(rightAxis).Ref.Label.MarginAbove(layType) + plot.Axis(rightAxis).Ref.Label.MarginBelow(layType))
        End If
        ' Rotation value 3 reserves the measured depth plus margins, the same as on the left side.
        If (Len(plot.Axis(rightAxis).Label.Text) > 0) And plot.Axis(rightAxis).Label.Active Then
            layType = plot.Axis(rightAxis).Label.LayType
            If plot.Axis(rightAxis).Label.Rotation(layType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(plot.Axis(rightAxis).Label, rightLabelDepth, rightLabelLength, canvas)
                rightPos = rightPos + plot.Axis(rightAxis).Label.MarginAbove(layType)
                plot.Meta.AxisLabelLoc(rightSide) = rightPos
                rightPos = rightPos + (rightLabelDepth + plot.Axis(rightAxis).Label.MarginBelow(layType))
            Else
                PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.AxisLabelLoc(rightSide), canvas, plot.Axis(rightAxis).Label)
            End If
        End If
        ' Outside legend codes 9, 10, 11, 14 and 16 reserve a right band, and the legend's Left is
        ' set to the start of that band.
        If (plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0) Then
            Select Case plot.Legend.Position
                Case 9, 10, 11, 14, 16
                    rightPos = rightPos + plot.Legend.Margin(leftSide)
                    plot.Legend.Left = rightPos
                    rightPos = rightPos + (plot.Legend.Width + plot.Legend.Margin(rightSide))
            End Select
        End If
        ' Titles are laid out last, at the outermost position on the right.
        PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.Title1(rightSide), canvas, plot.Labs.Title1(rightSide))
        PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.Title2(rightSide), canvas, plot.Labs.Title2(rightSide))
        ' Code 12 centres the legend in the data area both ways, whatever Inside is. With a span
        ' of 300 and a height of 50, Top = top edge + 125. If the legend is larger than the span,
        ' it snaps to the top or left data edge.
        If (plot.Legend.ShowLegend <> 0) And (plot.Legend.Position = 12) Then
            spanHeight = System.Math.Abs(plot.Meta.AxisLoc(bottomSide) - plot.Meta.AxisLoc(topSide))
            If (spanHeight > plot.Legend.Height) Then
                plot.Legend.Top = plot.Meta.AxisLoc(topSide) + (spanHeight - plot.Legend.Height) / 2
            Else
                plot.Legend.Top = plot.Meta.AxisLoc(topSide)
            End If
            spanWidth = System.Math.Abs(plot.Meta.AxisLoc(leftSide) - plot.Meta.AxisLoc(rightSide))
            If (spanWidth > plot.Legend.Width) Then
                plot.Legend.Left = plot.Meta.AxisLoc(leftSide) + (spanWidth - plot.Legend.Width) / 2
            Else
                plot.Legend.Left = plot.Meta.AxisLoc(leftSide)
            End If
        End If
        If plot.Legend.ShowLegend <> 0 Then
            ' An inside legend with a side code is placed against that data edge, inset by its
            ' margin. This sets the coordinate across the side, and the next block sets the one
            ' along it.
            If plot.Legend.Inside = 1 Then
                Select Case plot.Legend.Position
                    Case 9, 10, 11
                        plot.Legend.Left = plot.Meta.AxisLoc(rightSide) - plot.Legend.Width - plot.Legend.Margin(rightSide)
                    Case 0, 1, 2
                        plot.Legend.Top = plot.Meta.AxisLoc(topSide) + plot.Legend.Margin(topSide)
                    Case 6, 7, 8
                        plot.Legend.Left = plot.Meta.AxisLoc(leftSide) + plot.Legend.Margin(leftSide)
                    Case 3, 4, 5
                        plot.Legend.Top = plot.Meta.AxisLoc(bottomSide) - plot.Legend.Height - plot.Legend.Margin(bottomSide)
                End Select
            End If
            ' Along-side alignment: 6 and 9 align to the top, 7 and 10 centre vertically, 8 and 11
            ' align to the bottom, 0 and 3 align to the left, 1 and 4 centre horizontally, and 2
            ' and 5 align to the right. Outside legends use the data edges directly, while some
            ' inside ones add the margin.
            Select Case plot.Legend.Position
                Case 6, 9
                    If plot.Legend.Inside = 0 Then
                        plot.Legend.Top = plot.Meta.AxisLoc(topSide)
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(topSide) + plot.Legend.Margin(topSide)
                    End If
                Case 7
                    midHeight = System.Math.Abs(plot.Meta.AxisLoc(bottomSide) - plot.Meta.AxisLoc(topSide))
                    If (midHeight > plot.Legend.Height) Then
                        plot.Legend.Top = plot.Meta.AxisLoc(topSide) + (midHeight - plot.Legend.Height) / 2
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(topSide)
                    End If
                Case 10
                    sideHeight = System.Math.Abs(plot.Meta.AxisLoc(bottomSide) - plot.Meta.AxisLoc(topSide))
                    If (sideHeight > plot.Legend.Height) Then
                        plot.Legend.Top = plot.Meta.AxisLoc(topSide) + (sideHeight - plot.Legend.Height) / 2
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(topSide)
                    End If
                ' An outside bottom-aligned legend is placed so its lower edge meets the bottom
                ' data edge: top 100, bottom 400 and height 50 give Top = 350. A legend taller
                ' than the span falls back to the top edge.
                Case 8, 11
                    If plot.Legend.Inside = 0 Then
                        lowHeight = System.Math.Abs(plot.Meta.AxisLoc(bottomSide) - plot.Meta.AxisLoc(topSide))
                        If (lowHeight > plot.Legend.Height) Then
                            plot.Legend.Top = plot.Meta.AxisLoc(topSide) + (lowHeight - plot.Legend.Height)
                        Else
                            plot.Legend.Top = plot.Meta.AxisLoc(topSide)
                        End If
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(bottomSide) - plot.Legend.Height - plot.Legend.Margin(bottomSide)
                    End If
                Case 0, 3
                    If plot.Legend.Inside = 0 Then
                        plot.Legend.Left = plot.Meta.AxisLoc(leftSide)
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(leftSide) + plot.Legend.Margin(leftSide)
                    End If
                Case 1, 4
                    midWidth = System.Math.Abs(plot.Meta.AxisLoc(leftSide) - plot.Meta.AxisLoc(rightSide))
                    If (midWidth > plot.Legend.Width) Then
                        plot.Legend.Left = plot.Meta.AxisLoc(leftSide) + (midWidth - plot.Legend.Width) / 2
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(leftSide)
                    End If
                ' An outside right-aligned legend has its right edge on the right data edge: left
                ' 90, right 490 and width 120 give Left = 370.
                Case 2, 5
                    If plot.Legend.Inside = 0 Then
                        endWidth = System.Math.Abs(plot.Meta.AxisLoc(leftSide) - plot.Meta.AxisLoc(rightSide))
                        If (endWidth > plot.Legend.Width) Then
                            plot.Legend.Left = plot.Meta.AxisLoc(leftSide) + (endWidth - plot.Legend.Width)
                        Else
                            plot.Legend.Left = plot.Meta.AxisLoc(leftSide)
                        End If
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(rightSide) - plot.Legend.Margin(rightSide) - plot.Legend.Width
                    End If
            End Select
            ' Each nudge swaps a data edge for the matching axis line centre, because each
            ' AxisLineLoc differs from its data edge by exactly that iExtend term. For example,
            ' subtracting iExtend(bottomSide) from a top-based Top puts it back on
            ' AxisLineLoc(topSide).
            Select Case plot.Legend.Inside
                Case 1
                    Select Case plot.Legend.Position
                        Case 1
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(bottomSide)
                        Case 4
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(topSide)
                        Case 10
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(rightSide)
                        Case 7
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(leftSide)
                        Case 0
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(leftSide)
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(bottomSide)
                        Case 2
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(bottomSide)
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(rightSide)
                        Case 3
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(leftSide)
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(topSide)
                        Case 5
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(topSide)
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(rightSide)
                        Case 6, 8, 9
                    End Select
                Case 0
                    Select Case plot.Legend.Position
                        Case 0, 3
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(leftSide)
                        Case 2, 5
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(rightSide)
                        Case 6, 9
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(bottomSide)
                        Case 8, 11
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(topSide)
                    End Select
            End Select
        End If
        ' For a left label with rotation value 3, its y position is set from HortAlign so that the
        ' text's measured length is centred on a point: 0 uses the top edge, 1 the middle and 2
        ' the bottom edge. With top 100, bottom 400 and a length of 60, alignment 1 gives 250 - 30
        ' = 220 and alignment 0 gives 70.
        layType = plot.Axis(leftAxis).Label.LayType
        If plot.Axis(leftAxis).Label.Rotation(layType) = 3 Then
            ChartRenderer2.MeasureTextLineRounded(plot.Axis(leftAxis).Label, leftTextDepth, leftTextLength, canvas)
            Select Case plot.Axis(leftAxis).Label.HortAlign(layType)
                Case 0
                    plot.Axis(leftAxis).Label.VertPosition(layType) = plot.Meta.AxisLoc(topSide) - leftTextLength / 2
                Case 1
                    plot.Axis(leftAxis).Label.VertPosition(layType) = (plot.Meta.AxisLoc(topSide) + plot.Meta.AxisLoc(bottomSide)) / 2 - leftTextLength / 2
                Case 2
                    plot.Axis(leftAxis).Label.VertPosition(layType) = plot.Meta.AxisLoc(bottomSide) - leftTextLength / 2
            End Select
        End If
        ' The same alignment rule applies to a right label with rotation value 3.
        layType = plot.Axis(rightAxis).Label.LayType
        If plot.Axis(rightAxis).Label.Rotation(layType) = 3 Then
            ChartRenderer2.MeasureTextLineRounded(plot.Axis(rightAxis).Label, rightTextDepth, rightTextLength, canvas)
            Select Case plot.Axis(rightAxis).Label.HortAlign(layType)
                Case 0
                    plot.Axis(rightAxis).Label.VertPosition(layType) = plot.Meta.AxisLoc(topSide) - rightTextLength / 2
                Case 1
                    plot.Axis(rightAxis).Label.VertPosition(layType) = (plot.Meta.AxisLoc(topSide) + plot.Meta.AxisLoc(bottomSide)) / 2 - rightTextLength / 2
                Case 2
                    plot.Axis(rightAxis).Label.VertPosition(layType) = plot.Meta.AxisLoc(bottomSide) - rightTextLength / 2
            End Select
        End If
        ' RightEdge is the total width including the right margin, and iPlot(rightSide) is the
        ' outer end of the right content.
        plot.Meta.RightEdge = rightPos + plot.PD.Margin(rightSide)
        plot.Meta.iPlot(rightSide) = rightPos
        ' User shifts are applied after all placement, so they override nothing computed above. A
        ' positive ShiftV moves the legend up (a Top of 350 with a ShiftV of 10 becomes 340), and
        ' a positive ShiftH moves it right.
        plot.Legend.Top = plot.Legend.Top - plot.Legend.ShiftV
        plot.Legend.Left = plot.Legend.Left + plot.Legend.ShiftH
        ' Exact axis positions come from each axis's crossing settings, its own and the opposite
        ' line centre, and the X mapping's intercept and slope for vertical axes (the Y mapping's
        ' for horizontal axes). This step therefore needs all four AxisLineLoc values already set.
        plot.Meta.AxisExactLoc(leftSide) = ChartRenderer2.ResolveAxisOffset(plot.Axis(leftAxis).CrossesAxis, plot.Axis(leftAxis).ScaleOpposite, plot.Axis(leftAxis).LogBaseIdOpposite, plot.Meta.AxisLineLoc(leftSide), plot.Meta.AxisLineLoc(rightSide), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))
        plot.Meta.AxisExactLoc(rightSide) = ChartRenderer2.ResolveAxisOffset(plot.Axis(rightAxis).CrossesAxis, plot.Axis(rightAxis).ScaleOpposite, plot.Axis(rightAxis).LogBaseIdOpposite, plot.Meta.AxisLineLoc(rightSide), plot.Meta.AxisLineLoc(leftSide), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))
        plot.Meta.AxisExactLoc(topSide) = ChartRenderer2.ResolveAxisOffset(plot.Axis(topAxis).CrossesAxis, plot.Axis(topAxis).ScaleOpposite, plot.Axis(topAxis).LogBaseIdOpposite, plot.Meta.AxisLineLoc(topSide), plot.Meta.AxisLineLoc(bottomSide), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))
        plot.Meta.AxisExactLoc(bottomSide) = ChartRenderer2.ResolveAxisOffset(plot.Axis(bottomAxis).CrossesAxis, plot.Axis(bottomAxis).ScaleOpposite, plot.Axis(bottomAxis).LogBaseIdOpposite, plot.Meta.AxisLineLoc(bottomSide), plot.Meta.AxisLineLoc(topSide), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))
    End Sub
End Module
End Namespace
