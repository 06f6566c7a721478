' Computes the frame layout of a plot from the GSPlotType it is given, writing coordinates into
' plot.Meta, plot.Legend and the VertPosition of rotation-3 axis labels; gfx is passed to the
' text-measuring helpers. The vertical stack comes first. It runs from the top margin down through
' titles, an outside legend, border strips, reference labels, ticks and the axis line to the data
' area, then outward past the bottom axis to the bottom margin. The horizontal stack then repeats
' this from the left margin to the right. Index 2 is the top side, 3 the bottom, 0 the left and 1
' the right, as the DataHeight and DataWidth additions show. Legend placement and label alignment
' need both extents of the data area, so they are resolved only after both stacks are complete,
' and the exact axis positions come last.
Namespace Reporting
Partial Module PlotFrameLayout

    ''' <summary>
    ''' DataHeight, DataWidth, the margins, the legend size and the Ref label sizes are read here
    ''' but never computed, so they must already hold their final values when this runs.
    ''' </summary>
    Public Sub LayoutPlotFrame(ByRef plot As GroupSequentialPlotSetup.GSPlotType, ByRef gfx As System.Drawing.Graphics)

        Dim borderType As Integer
        Dim borderIndex As Integer
        Dim layType As Integer
        Dim majorTick As Integer
        Dim minorTick As Integer
        Dim angle As Integer
        ' bottomLoc and rightLoc are Integer running coordinates, so adding a Double such as a
        ' half line width rounds the sum back to a whole number on assignment.
        Dim bottomLoc As Integer
        Dim rightLoc As Integer
        Dim span As Integer
        Dim leftLabelWidth As Integer
        Dim leftLabelHeight As Integer
        Dim rightLabelWidth As Integer
        Dim rightLabelHeight As Integer
        ' The *Align sizes are a second measurement of the rotation-3 axis labels, taken for their
        ' vertical centring at the end.
        Dim leftAlignWidth As Integer
        Dim leftAlignHeight As Integer
        Dim rightAlignWidth As Integer
        Dim rightAlignHeight As Integer

        ' Snapshots which of the four axis lines are drawn, in the same side order as every other
        ' four-element array here.
        plot.Meta.iAxisActive(2) = plot.Axis(2).Line.Active
        plot.Meta.iAxisActive(3) = plot.Axis(3).Line.Active
        plot.Meta.iAxisActive(0) = plot.Axis(0).Line.Active
        plot.Meta.iAxisActive(1) = plot.Axis(1).Line.Active
        ' The top stack starts at the top margin, and iPlot(2) keeps that outer content edge while
        ' AxisLoc(2) advances inward.
        plot.Meta.iPlot(2) = plot.PlotData.Margin(2)
        plot.Meta.AxisLoc(2) = plot.PlotData.Margin(2)

        ' Each title line is laid out at the running coordinate, which the call is given
        ' ByRef-style as its first argument, just as every later layout helper is.
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.Title1(2), gfx, plot.Labs.Title1(2))
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.Title2(2), gfx, plot.Labs.Title2(2))
        ' Outside legend positions 0, 1, 2, 13 and 14 reserve a band above the frame. With
        ' Margin(2) 5, Height 40 and Margin(3) 5 starting at 10, Legend.Top becomes 15 and the
        ' stack moves on to 60.
        If plot.Legend.ShowLegend <> 0 And plot.Legend.Inside = 0 Then
            Select Case plot.Legend.Position
                Case 0, 1, 2, 13, 14
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    plot.Legend.Top = plot.Meta.AxisLoc(2)
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + (plot.Legend.Height + plot.Legend.Margin(3))
                Case Else
            End Select
        End If
'            top border
        For borderIndex = 3 To 0 Step -1
            borderType = plot.BorderOrderHort(borderIndex)

            Select Case borderType
                Case 0
                    ' Above the data the outside margin is passed before the inside one, so the
                    ' margins reach the helper in the order they are met while moving down. Side
                    ' flag 0 marks the top.
                    ChartRenderer2.LayoutBorderStrip(plot.Meta.AxisLoc(2), plot.BorderDotHort.Active, plot.BorderDotHort.Position, 0, plot.BorderDotHort.MarginOutside, plot.BorderDotHort.LeftOrTop, plot.BorderDotHort.Width, plot.BorderDotHort.Frame.Group(0).Style.Width, plot.BorderDotHort.MarginInside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(plot.Meta.AxisLoc(2), plot.BorderDTraceHort.Active, plot.BorderDTraceHort.Position, 0, plot.BorderDTraceHort.MarginOutside, plot.BorderDTraceHort.LeftOrTop, plot.BorderDTraceHort.Width, plot.BorderDTraceHort.PlotFrame.Group(0).Style.Width, plot.BorderDTraceHort.MarginInside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(plot.Meta.AxisLoc(2), plot.BorderHistoHort.Active, plot.BorderHistoHort.Position, 0, plot.BorderHistoHort.MarginOutside, plot.BorderHistoHort.LeftOrTop, plot.BorderHistoHort.Width, plot.BorderHistoHort.PlotFrame.Group(0).Style.Width, plot.BorderHistoHort.MarginInside)
                Case 3
                    ' Type 3 is the box strip, whose layout also depends on the number of data
                    ' groups.
                    ChartRenderer2.LayoutBorderBox(plot.Meta.AxisLoc(2), plot.BorderBoxHort, 0, plot.PlotData.NumGroups)
            End Select
        Next borderIndex
'        Axis Labels
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.AxisLabelLoc(2), gfx, plot.Axis(2).Label)
        With plot.Axis(2)
            If .Ref.Active Then
                ' An unrotated reference label takes its full height. Rotated labels take the
                ' projection worked out below.
                If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
                    plot.Meta.AxisLoc(2) = Math.Round(plot.Meta.AxisLoc(2) + (.Ref.LabHeight))
                Else
                    ' The label's vertical extent is LabWidth times cos(90 − |rotation|) plus half
                    ' LabHeight times sin of that angle. For rotation 90 the angle is 0, so a
                    ' label with LabWidth 40 adds exactly 40.
                    angle = 90 - Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    plot.Meta.AxisLoc(2) = Math.Round(plot.Meta.AxisLoc(2) + (.Ref.LabWidth * GeometryMath.Cosine(angle) + (.Ref.LabHeight / 2) * GeometryMath.Sine(angle)))
                End If
                ' Both label margins are added after the label extent, whatever its rotation.
                plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If
        End With
        majorTick = GeometryMath.GetTickLength(plot.Axis(2).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(2).TickMinor)
        ' SpecialFunctions.Add combines the major and minor tick lengths with DataTickLength into
        ' the space the ticks take outside the axis.
        plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(2).DataTickLength)
        ' Only the outer half of an active axis line's stroke lies outside its centre, so only
        ' half the width is added.
        If plot.Axis(2).Line.Active Then plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Axis(2).Line.Group(0).Style.Width / 2
        ' AxisLineLoc is the centre of the axis line. The extension gap is added after it, which
        ' keeps the line offset from the data area.
        plot.Meta.AxisLineLoc(2) = plot.Meta.AxisLoc(2)
        ' This top-side gap is read from iExtend(3), while the bottom side below reads iExtend(2).
        ' After this step AxisLoc(2) is the top edge of the data area.
        plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Meta.iExtend(3)
        layType = plot.Legend.Label.LayType
        ' LegendTop starts at the data top plus both legend label margins for the current layout
        ' type, and then gains a spacing amount derived from the legend font size.
        plot.Meta.LegendTop = plot.Meta.AxisLoc(2) + plot.Legend.Label.MarginAbove(layType) + plot.Legend.Label.MarginBelow(layType)

        plot.Meta.LegendTop = plot.Meta.LegendTop + AxisScaling.GetSpacingFactor(plot.Legend.Label.Font.Size)

        ' The bottom data edge lies exactly DataHeight below the top one. From here the stack
        ' grows downward in mirror order to the top.
        plot.Meta.AxisLoc(3) = plot.Meta.AxisLoc(2) + plot.PlotData.DataHeight
        bottomLoc = plot.Meta.AxisLoc(3)
        bottomLoc = bottomLoc + plot.Meta.iExtend(2)
        ' Mirroring the top side, the extension gap comes first and the line centre is recorded
        ' before half the stroke is added.
        plot.Meta.AxisLineLoc(3) = bottomLoc
        ' The sum is rounded on assignment to Integer using round-half-to-even, so a width of 3
        ' adds 2 (1.5 rounds to 2) and a width of 1 adds 0 (0.5 rounds to 0).
        If plot.Axis(3).Line.Active Then bottomLoc = bottomLoc + plot.Axis(3).Line.Group(0).Style.Width / 2
        majorTick = GeometryMath.GetTickLength(plot.Axis(3).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(3).TickMinor)
        bottomLoc = bottomLoc + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(3).DataTickLength)
'        Axis Labels
        With plot.Axis(3)
            If .Ref.Active Then
                If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
                    ' Uses the same projection as the top axis. A zero rotation adds only the
                    ' label height.
                    bottomLoc = CInt(bottomLoc + .Ref.LabHeight)
                Else
                    angle = 90 - Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    bottomLoc = bottomLoc + (.Ref.LabWidth * GeometryMath.Cosine(angle) + (.Ref.LabHeight / 2) * GeometryMath.Sine(angle))
                End If
                bottomLoc = bottomLoc + .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If
        End With
        ' On the bottom the axis title comes after the reference labels, because the walk now runs
        ' outward.
        PlotFormFactory.LayoutTextLine(bottomLoc, plot.Meta.AxisLabelLoc(3), gfx, plot.Axis(3).Label)
'        bottom border
        For borderIndex = 0 To 3
            borderType = plot.BorderOrderHort(borderIndex)
            Select Case borderType
                Case 0
                    ' Below the data the inside margin is passed first, with side flag 1, so the
                    ' margins again reach the helper in the order they are met moving down.
                    ChartRenderer2.LayoutBorderStrip(bottomLoc, plot.BorderDotHort.Active, plot.BorderDotHort.Position, 1, plot.BorderDotHort.MarginInside, plot.BorderDotHort.LeftOrTop, plot.BorderDotHort.Width, plot.BorderDotHort.Frame.Group(0).Style.Width, plot.BorderDotHort.MarginOutside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(bottomLoc, plot.BorderDTraceHort.Active, plot.BorderDTraceHort.Position, 1, plot.BorderDTraceHort.MarginInside, plot.BorderDTraceHort.LeftOrTop, plot.BorderDTraceHort.Width, plot.BorderDTraceHort.PlotFrame.Group(0).Style.Width, plot.BorderDTraceHort.MarginOutside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(bottomLoc, plot.BorderHistoHort.Active, plot.BorderHistoHort.Position, 1, plot.BorderHistoHort.MarginInside, plot.BorderHistoHort.LeftOrTop, plot.BorderHistoHort.Width, plot.BorderHistoHort.PlotFrame.Group(0).Style.Width, plot.BorderHistoHort.MarginOutside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(bottomLoc, plot.BorderBoxHort, 1, plot.PlotData.NumGroups)
            End Select
        Next borderIndex
        ' Outside positions 3, 4, 5, 15 and 16 reserve the legend band below the bottom borders
        ' and above the bottom titles.
        If plot.Legend.ShowLegend <> 0 And plot.Legend.Inside = 0 Then
            Select Case plot.Legend.Position
                Case 3, 4, 5, 15, 16
                    bottomLoc = bottomLoc + plot.Legend.Margin(2)
                    plot.Legend.Top = bottomLoc
                    bottomLoc = bottomLoc + (plot.Legend.Height + plot.Legend.Margin(3))
                Case Else
            End Select
        End If
        PlotFormFactory.LayoutTextLine(bottomLoc, plot.Meta.Title1(3), gfx, plot.Labs.Title1(3))
        PlotFormFactory.LayoutTextLine(bottomLoc, plot.Meta.Title2(3), gfx, plot.Labs.Title2(3))
        ' iPlot(3) marks the outer content edge before the bottom margin, while Meta.Bottom
        ' includes that margin and gives the total height.
        plot.Meta.iPlot(3) = bottomLoc
        plot.Meta.Bottom = bottomLoc + plot.PlotData.Margin(3)

        ' The horizontal stack starts over from the left margin, using the same order of titles,
        ' legend, borders, labels and ticks as the top side.
        plot.Meta.AxisLoc(0) = plot.PlotData.Margin(0)
        plot.Meta.iPlot(0) = plot.Meta.AxisLoc(0)
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.Title1(0), gfx, plot.Labs.Title1(0))
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.Title2(0), gfx, plot.Labs.Title2(0))
        ' Left outside positions are 6, 7 and 8, plus 13 and 15. Combined with the checks above
        ' and below, this makes 13 and 15 the top-left and bottom-left corners, and 14 and 16 the
        ' top-right and bottom-right corners.
        If plot.Legend.ShowLegend <> 0 And plot.Legend.Inside = 0 Then
            Select Case plot.Legend.Position
                Case 6, 7, 8, 13, 15
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    plot.Legend.Left = plot.Meta.AxisLoc(0)
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (plot.Legend.Width + plot.Legend.Margin(1))
                Case Else
            End Select
        End If
        ' The descending walk puts BorderOrderVert(0) nearest the data, just as on the top.
        For borderIndex = 3 To 0 Step -1
            borderType = plot.BorderOrderVert(borderIndex)
            Select Case borderType
                Case 0
                    ChartRenderer2.LayoutBorderStrip(plot.Meta.AxisLoc(0), plot.BorderDotVert.Active, plot.BorderDotVert.Position, 0, plot.BorderDotVert.MarginOutside, plot.BorderDotVert.LeftOrTop, plot.BorderDotVert.Width, plot.BorderDotVert.Frame.Group(0).Style.Width, plot.BorderDotVert.MarginInside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(plot.Meta.AxisLoc(0), plot.BorderDTraceVert.Active, plot.BorderDTraceVert.Position, 0, plot.BorderDTraceVert.MarginOutside, plot.BorderDTraceVert.LeftOrTop, plot.BorderDTraceVert.Width, plot.BorderDTraceVert.PlotFrame.Group(0).Style.Width, plot.BorderDTraceVert.MarginInside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(plot.Meta.AxisLoc(0), plot.BorderHistoVert.Active, plot.BorderHistoVert.Position, 0, plot.BorderHistoVert.MarginOutside, plot.BorderHistoVert.LeftOrTop, plot.BorderHistoVert.Width, plot.BorderHistoVert.PlotFrame.Group(0).Style.Width, plot.BorderHistoVert.MarginInside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(plot.Meta.AxisLoc(0), plot.BorderBoxVert, 0, plot.PlotData.NumGroups)
            End Select
        Next borderIndex

        ' Both conditions are evaluated, because VB's And does not short-circuit. A label with
        ' rotation 3 is measured and spaced here directly, with its offset stored in
        ' AxisLabelLoc(0); any other rotation goes through the shared text-line layout.
        If Len(plot.Axis(0).Label.Text) > 0 And plot.Axis(0).Label.Active Then
            layType = plot.Axis(0).Label.LayType
            If plot.Axis(0).Label.Rotation(layType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(plot.Axis(0).Label, leftLabelWidth, leftLabelHeight, gfx)
                plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Axis(0).Label.MarginAbove(layType)
                plot.Meta.AxisLabelLoc(0) = plot.Meta.AxisLoc(0)
                ' The measured width, not the height, is what the rotation-3 label takes across
                ' the stack.
                plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (leftLabelWidth + plot.Axis(0).Label.MarginBelow(layType))
            Else
                PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.AxisLabelLoc(0), gfx, plot.Axis(0).Label)
            End If
        End If
        With plot.Axis(0)
            If .Ref.Active Then
                layType = .Ref.Label.LayType
                ' On the side axes a label turned ±90 takes its height across the stack, while an
                ' unrotated one takes its width.
                If .Ref.Label.Rotation(layType) = 90 Then
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (.Ref.LabHeight)
                ElseIf .Ref.Label.Rotation(layType) = -90 Then
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(layType) = 0 Then
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabWidth
                Else
                    ' Unlike the top and bottom axes, the angle here is |rotation| itself rather
                    ' than 90 minus it, because the extent is measured horizontally.
                    angle = Math.Abs(.Ref.Label.Rotation(layType))
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (.Ref.LabWidth * GeometryMath.Cosine(angle) + (.Ref.LabHeight / 2) * GeometryMath.Sine(angle))
                End If
                plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.Label.MarginAbove(layType) + .Ref.Label.MarginBelow(layType)
            End If
        End With
        majorTick = GeometryMath.GetTickLength(plot.Axis(0).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(0).TickMinor)
        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(0).DataTickLength)
        If plot.Axis(0).Line.Active Then
            plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Axis(0).Line.Group(0).Style.Width / 2
        End If
        plot.Meta.AxisLineLoc(0) = plot.Meta.AxisLoc(0)
        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Meta.iExtend(0)
        ' The right data edge lies DataWidth past the left one. From here the walk runs outward
        ' toward the right margin.
        plot.Meta.AxisLoc(1) = plot.Meta.AxisLoc(0) + plot.PlotData.DataWidth
        rightLoc = plot.Meta.AxisLoc(1)
        rightLoc = rightLoc + plot.Meta.iExtend(1)
        plot.Meta.AxisLineLoc(1) = rightLoc
        majorTick = GeometryMath.GetTickLength(plot.Axis(1).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(1).TickMinor)
        rightLoc = rightLoc + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(1).DataTickLength)
        ' Half the right axis stroke is added after the ticks, which is the reverse of the left
        ' side, where the stroke comes after the labels and ticks on the way in.
        If plot.Axis(1).Line.Active Then rightLoc = rightLoc + plot.Axis(1).Line.Group(0).Style.Width / 2
'        Axis Labels
        With plot.Axis(1)
            If .Ref.Active Then
                layType = .Ref.Label.LayType
                If .Ref.Label.Rotation(layType) = 90 Then
                    rightLoc = rightLoc + (.Ref.LabHeight)
                ElseIf .Ref.Label.Rotation(layType) = -90 Then
                    rightLoc = rightLoc + (.Ref.LabHeight)
                ElseIf .Ref.Label.Rotation(layType) = 0 Then
                    rightLoc = rightLoc + .Ref.LabWidth
                Else
                    angle = Math.Abs(.Ref.Label.Rotation(layType))
                    rightLoc = rightLoc + (.Ref.LabWidth * GeometryMath.Cosine(angle) + (.Ref.LabHeight / 2) * GeometryMath.Sine(angle))
                End If
                rightLoc = rightLoc + .Ref.Label.MarginAbove(layType) + .Ref.Label.MarginBelow(layType)
            End If
        End With
        ' The right axis title lies outside the reference labels, so it is placed after them. The
        ' rotation-3 case records AxisLabelLoc(1) after MarginAbove, just as on the left.
        If Len(plot.Axis(1).Label.Text) > 0 And plot.Axis(1).Label.Active Then
            layType = plot.Axis(1).Label.LayType
            If plot.Axis(1).Label.Rotation(layType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(plot.Axis(1).Label, rightLabelWidth, rightLabelHeight, gfx)
                rightLoc = rightLoc + plot.Axis(1).Label.MarginAbove(layType)
                plot.Meta.AxisLabelLoc(1) = rightLoc
                rightLoc = rightLoc + (rightLabelWidth + plot.Axis(1).Label.MarginBelow(layType))
            Else
                PlotFormFactory.LayoutTextLine(rightLoc, plot.Meta.AxisLabelLoc(1), gfx, plot.Axis(1).Label)
            End If
        End If
        ' The ascending walk keeps BorderOrderVert(0) innermost on the right as well.
        For borderIndex = 0 To 3
            borderType = plot.BorderOrderVert(borderIndex)
            Select Case borderType
                Case 0
                    ChartRenderer2.LayoutBorderStrip(rightLoc, plot.BorderDotVert.Active, plot.BorderDotVert.Position, 1, plot.BorderDotVert.MarginInside, plot.BorderDotVert.LeftOrTop, plot.BorderDotVert.Width, plot.BorderDotVert.Frame.Group(0).Style.Width, plot.BorderDotVert.MarginOutside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(rightLoc, plot.BorderDTraceVert.Active, plot.BorderDTraceVert.Position, 1, plot.BorderDTraceVert.MarginInside, plot.BorderDTraceVert.LeftOrTop, plot.BorderDTraceVert.Width, plot.BorderDTraceVert.PlotFrame.Group(0).Style.Width, plot.BorderDTraceVert.MarginOutside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(rightLoc, plot.BorderHistoVert.Active, plot.BorderHistoVert.Position, 1, plot.BorderHistoVert.MarginInside, plot.BorderHistoVert.LeftOrTop, plot.BorderHistoVert.Width, plot.BorderHistoVert.PlotFrame.Group(0).Style.Width, plot.BorderHistoVert.MarginOutside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(rightLoc, plot.BorderBoxVert, 1, plot.PlotData.NumGroups)
            End Select
        Next borderIndex
        If plot.Legend.ShowLegend <> 0 And plot.Legend.Inside = 0 Then
            Select Case plot.Legend.Position
                ' Right outside positions are 9, 10 and 11 plus the right corners 14 and 16,
                ' placed past the right borders and before the right titles.
                Case 9, 10, 11, 14, 16
                    rightLoc = rightLoc + plot.Legend.Margin(0)
                    plot.Legend.Left = rightLoc
                    rightLoc = rightLoc + (plot.Legend.Width + plot.Legend.Margin(1))
                Case Else
            End Select
        End If
        ' The right titles are the outermost items. The right margin is added only when RightEdge
        ' is computed further down.
        PlotFormFactory.LayoutTextLine(rightLoc, plot.Meta.Title1(1), gfx, plot.Labs.Title1(1))
        PlotFormFactory.LayoutTextLine(rightLoc, plot.Meta.Title2(1), gfx, plot.Labs.Title2(1))
        ' Position 12 centres the legend in the data area on both axes, whatever Inside holds.
        ' With AxisLoc(2) 100, span 101 and Height 50, Top becomes Math.Round(125.5), which is 126
        ' under round-half-to-even. A legend larger than the span is pinned to the data edge
        ' instead.
        If plot.Legend.ShowLegend <> 0 And plot.Legend.Position = 12 Then
            span = Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))
            If span > plot.Legend.Height Then
                plot.Legend.Top = Math.Round(plot.Meta.AxisLoc(2) + (span - plot.Legend.Height) / 2)
            Else
                plot.Legend.Top = plot.Meta.AxisLoc(2)
            End If
            span = Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))
            If span > plot.Legend.Width Then
                plot.Legend.Left = Math.Round(plot.Meta.AxisLoc(0) + (span - plot.Legend.Width) / 2)
            Else
                plot.Legend.Left = plot.Meta.AxisLoc(0)
            End If
        End If
        If plot.Legend.ShowLegend <> 0 Then
            ' An inside legend hugs the data edge named by its position, set back by the matching
            ' Margin entry. Positions 12 to 16 match none of these cases and keep any value set
            ' earlier.
            If plot.Legend.Inside = 1 Then
                Select Case plot.Legend.Position
                    Case 9, 10, 11
                        plot.Legend.Left = plot.Meta.AxisLoc(1) - plot.Legend.Width - plot.Legend.Margin(1)
                    Case 0, 1, 2
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    Case 6, 7, 8
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    Case 3, 4, 5
                        plot.Legend.Top = plot.Meta.AxisLoc(3) - plot.Legend.Height - plot.Legend.Margin(3)
                End Select
            End If
            ' Positions 6 to 11 are the left and right bands. This step fixes their vertical
            ' alignment: 6 and 9 at the top, 7 and 10 centred, and 8 and 11 at the bottom.
            Select Case plot.Legend.Position
                Case 6, 9
                    If plot.Legend.Inside = 0 Then
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    End If
                Case 7
                    span = Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))
                    If span > plot.Legend.Height Then
                        plot.Legend.Top = Math.Round(plot.Meta.AxisLoc(2) + (span - plot.Legend.Height) / 2)
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    End If
                Case 10
                    span = Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))
                    If span > plot.Legend.Height Then
                        plot.Legend.Top = Math.Round(plot.Meta.AxisLoc(2) + (span - plot.Legend.Height) / 2)
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    End If
                ' Outside, the legend's bottom is flush with the data bottom when it fits. Inside,
                ' Margin(3) is also kept clear.
                Case 8, 11
                    If plot.Legend.Inside = 0 Then
                        span = Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))
                        If span > plot.Legend.Height Then
                            plot.Legend.Top = plot.Meta.AxisLoc(2) + span - plot.Legend.Height
                        Else
                            plot.Legend.Top = plot.Meta.AxisLoc(2)
                        End If
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(3) - plot.Legend.Height - plot.Legend.Margin(3)
                    End If
            End Select
            ' Positions 0 to 5 are the top and bottom bands. This step fixes their horizontal
            ' alignment: 0 and 3 at the left, 1 and 4 centred, and 2 and 5 at the right.
            Select Case plot.Legend.Position
                Case 0, 3
                    If plot.Legend.Inside = 0 Then
                        plot.Legend.Left = plot.Meta.AxisLoc(0)
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    End If
                Case 1, 4
                    span = Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))
                    If span > plot.Legend.Width Then
                        plot.Legend.Left = Math.Round(plot.Meta.AxisLoc(0) + (span - plot.Legend.Width) / 2)
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(0)
                    End If
                Case 2, 5
                    If plot.Legend.Inside = 0 Then
                        span = Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))
                        If span > plot.Legend.Width Then
                            plot.Legend.Left = plot.Meta.AxisLoc(0) + span - plot.Legend.Width
                        Else
                            plot.Legend.Left = plot.Meta.AxisLoc(0)
                        End If
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(1) - plot.Legend.Margin(1) - plot.Legend.Width
                    End If
            End Select
            ' A final correction by the extension gaps pushes the legend outward across each
            ' iExtend. For an inside legend this applies to the edges it hugs; for an outside one,
            ' to the edge it aligns with.
            Select Case plot.Legend.Inside
                Case 1
                    Select Case plot.Legend.Position
                        Case 1
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)
                        Case 4
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                        Case 10
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)
                        Case 7
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)
                        Case 0
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)
                        Case 2
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)
                        Case 3
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                        ' These positions get no extension correction when the legend is inside.
                        Case 6, 8, 9
                        Case 5
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)
                    End Select
                ' An outside legend aligned with a data edge is moved past the extension on that
                ' edge, so it lines up with the extended axis rather than the bare data area.
                Case 0
                    Select Case plot.Legend.Position
                        Case 0, 3
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)
                        Case 2, 5
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)
                        Case 6, 9
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)
                        Case 8, 11
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                    End Select
            End Select
        End If
        ' A rotation-3 axis label is centred vertically on a point chosen by HortAlign: 0 the data
        ' top, 1 the data midpoint, 2 the data bottom. For the top at 100, the bottom at 300 and a
        ' height of 20, alignment 1 gives 400 / 2 − 10 = 190.
        layType = plot.Axis(0).Label.LayType
        If plot.Axis(0).Label.Rotation(layType) = 3 Then
            ChartRenderer2.MeasureTextLineRounded(plot.Axis(0).Label, leftAlignWidth, leftAlignHeight, gfx)
            Select Case plot.Axis(0).Label.HortAlign(layType)
                Case 0
                    plot.Axis(0).Label.VertPosition(layType) = Math.Round(plot.Meta.AxisLoc(2) - leftAlignHeight / 2)
                Case 1
                    plot.Axis(0).Label.VertPosition(layType) = Math.Round((plot.Meta.AxisLoc(2) + plot.Meta.AxisLoc(3)) / 2 - leftAlignHeight / 2)
                Case 2
                    plot.Axis(0).Label.VertPosition(layType) = Math.Round(plot.Meta.AxisLoc(3) - leftAlignHeight / 2)
            End Select
        End If
        layType = plot.Axis(1).Label.LayType
        If plot.Axis(1).Label.Rotation(layType) = 3 Then
            ChartRenderer2.MeasureTextLineRounded(plot.Axis(1).Label, rightAlignWidth, rightAlignHeight, gfx)
            Select Case plot.Axis(1).Label.HortAlign(layType)
                Case 0
                    plot.Axis(1).Label.VertPosition(layType) = Math.Round(plot.Meta.AxisLoc(2) - rightAlignHeight / 2)
                Case 1
                    plot.Axis(1).Label.VertPosition(layType) = Math.Round((plot.Meta.AxisLoc(2) + plot.Meta.AxisLoc(3)) / 2 - rightAlignHeight / 2)
                Case 2
                    plot.Axis(1).Label.VertPosition(layType) = Math.Round(plot.Meta.AxisLoc(3) - rightAlignHeight / 2)
            End Select
        End If
        ' RightEdge adds the right margin to the outermost right item, while iPlot(1) excludes it.
        plot.Meta.RightEdge = rightLoc + plot.PlotData.Margin(1)
        plot.Meta.iPlot(1) = rightLoc
        ' These user offsets are applied to the legend whether or not it is shown. A positive
        ' ShiftV moves the legend up and a positive ShiftH moves it right.
        plot.Legend.Top = plot.Legend.Top - plot.Legend.ShiftV
        plot.Legend.Left = plot.Legend.Left + plot.Legend.ShiftH
        ' The exact axis positions need every AxisLineLoc value, so they are resolved last. The
        ' left and right axes use the XAxisIndex intercept and slope, the top and bottom use
        ' YAxisIndex, and each call is given its own line location before the opposite side's.
        plot.Meta.AxisExactLoc(0) = ChartRenderer2.ResolveAxisOffset(plot.Axis(0).CrossesAxis, plot.Axis(0).ScaleOpposite, plot.Axis(0).LogBaseIdOpposite, plot.Meta.AxisLineLoc(0), plot.Meta.AxisLineLoc(1), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))
        plot.Meta.AxisExactLoc(1) = ChartRenderer2.ResolveAxisOffset(plot.Axis(1).CrossesAxis, plot.Axis(1).ScaleOpposite, plot.Axis(1).LogBaseIdOpposite, plot.Meta.AxisLineLoc(1), plot.Meta.AxisLineLoc(0), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))
        plot.Meta.AxisExactLoc(2) = ChartRenderer2.ResolveAxisOffset(plot.Axis(2).CrossesAxis, plot.Axis(2).ScaleOpposite, plot.Axis(2).LogBaseIdOpposite, plot.Meta.AxisLineLoc(2), plot.Meta.AxisLineLoc(3), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))
        plot.Meta.AxisExactLoc(3) = ChartRenderer2.ResolveAxisOffset(plot.Axis(3).CrossesAxis, plot.Axis(3).ScaleOpposite, plot.Axis(3).LogBaseIdOpposite, plot.Meta.AxisLineLoc(3), plot.Meta.AxisLineLoc(2), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))
    End Sub

End Module
End Namespace
