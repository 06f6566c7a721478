' Computes the pixel layout of a bar chart before it is drawn, building outward from each edge of
' the graphic. It stacks margins, titles, outside legends, axis labels, reference labels, tick
' marks and half axis-line widths into running offsets, and stores the results in chart.Meta and
' chart.Legend. The vertical pass fixes the data area's top, adds PlotData.DataHeight to get its
' bottom, then continues downward; the horizontal pass does the same from left to right with
' PlotData.DataWidth. Legend placement then fills in the coordinates not set while stacking the
' edges and applies grid-extension and user shifts. Last, each axis's crossing point is resolved,
' which needs all four axis-line positions, and because chart is passed ByRef every result lands
' in the caller's variable.
Namespace Reporting
    Partial Module BarChartRenderer

        ''' <summary>
        ''' Reads legend size, reference label extents (LabWidth, LabHeight), PlotData sizes and
        ''' Meta.iExtend without computing any of them, so these must already be set when the method
        ''' is called.
        ''' </summary>
        Friend Sub LayoutBarChart(ByRef chart As BarChartStructure, ByRef gfx As System.Drawing.Graphics)
            Dim lLen, lHgt As Integer
            Dim tw, tH As Integer
            Dim sw, sh As Integer
            Dim tw2, tH2 As Integer
            Dim t As Integer
            Dim LabType As Integer
            Dim Ang As Integer
            Dim tickMajorLen, tickMinorLen As Integer
            Dim tmpDel As Integer
            Dim iTop As Integer = 2
            Dim iBottom, iLeft, iRight As Integer
            Dim axTop, axBottom, axRight, axLeft As Integer

            ' --------------------------------------------------------------------------
            ' Calculate chart data offsets from the edges of the
            ' graphic and total space available for chart display.
            ' Initialize group attributes using default style
            ' property values.

            iBottom = 3
            ' Sides and axes share one numbering: 0 left, 1 right, 2 top, 3 bottom. Each iX and
            ' axX pair holds the same index, and it selects into both the Meta/PlotData arrays and
            ' the Axis array.
            iLeft = 0
            iRight = 1
            axTop = 2
            axBottom = 3
            axRight = 1
            axLeft = 0

            chart.Meta.iAxisActive(axTop) = chart.Axis(axTop).Line.Active
            chart.Meta.iAxisActive(axBottom) = chart.Axis(axBottom).Line.Active

            chart.Meta.iAxisActive(axLeft) = chart.Axis(axLeft).Line.Active
            chart.Meta.iAxisActive(axRight) = chart.Axis(axRight).Line.Active

            ' Add user-defined top margin value to calculate beginning of chart.
            chart.Meta.iPlot(iTop) = chart.PlotData.Margin(iTop)

            ' Add user-defined space for titles
            chart.Meta.AxisLoc(iTop) = chart.PlotData.Margin(iTop)

            ' The same running top offset is passed to both title calls, and Meta.Title1 and
            ' Meta.Title2 receive the laid-out title positions.
            PlotFormFactory.LayoutTextLine(chart.Meta.AxisLoc(iTop), chart.Meta.Title1(iTop), gfx, chart.Labs.Title1(iTop))
            PlotFormFactory.LayoutTextLine(chart.Meta.AxisLoc(iTop), chart.Meta.Title2(iTop), gfx, chart.Labs.Title2(iTop))

            ' Not binds tighter than And, so the test reads as "legend shown and not inside".
            ' Positions in this list reserve vertical room above the plot. 13 and 14 also appear
            ' in the left and right lists below, so those legends reserve room on two edges.
            If Not (chart.Legend.ShowLegend = 0) And (chart.Legend.Inside = 0) Then
                Select Case chart.Legend.Position
                    Case 0, 1, 2, 13, 14
                        chart.Meta.AxisLoc(iTop) += chart.Legend.Margin(iTop)
                        ' Legend.Top is taken after the legend's top margin, and then the running
                        ' offset jumps past the legend and its bottom margin. Example: offset 30,
                        ' margins 5 and 5, height 40 give Top 35 and a new offset of 80.
                        chart.Legend.Top = chart.Meta.AxisLoc(iTop)
                        chart.Meta.AxisLoc(iTop) += (chart.Legend.Height + chart.Legend.Margin(iBottom))
                End Select
            End If


            ' Add space above top axis for positive data point offset
            PlotFormFactory.LayoutTextLine(chart.Meta.AxisLoc(iTop), chart.Meta.AxisLabelLoc(iTop), gfx, chart.Axis(axTop).Label)

            With chart.Axis(axTop)
                LabType = .Ref.Label.LayType
                If .Ref.Active Then
                    ' An unrotated reference label stacks by its height. A rotated one stacks by
                    ' its projection onto the vertical, using the complement of the rotation
                    ' angle. For example, a rotation of 90 or -90 gives Ang 0, so the term becomes
                    ' LabWidth*Cosine(0) plus LabHeight/2*Sine(0).
                    If .Ref.Label.Rotation(LabType) = 0 Then
                        chart.Meta.AxisLoc(iTop) += .Ref.LabHeight
                    Else

                        Ang = 90 - Math.Abs(.Ref.Label.Rotation(LabType))
                        chart.Meta.AxisLoc(iTop) += (.Ref.LabWidth * GeometryMath.Cosine(Ang) + .Ref.LabHeight / 2 * GeometryMath.Sine(Ang))
                    End If
                    ' Add user-defined margin above and below labels.
                    chart.Meta.AxisLoc(iTop) += (.Ref.Label.MarginAbove(LabType) + .Ref.Label.MarginBelow(LabType))
                End If
            End With

            ' Major, minor and data tick lengths are combined by SpecialFunctions.Add, and the
            ' result is reserved once between the reference labels and the axis line.
            tickMajorLen = GeometryMath.GetTickLength(chart.Axis(axTop).TickMajor)
            tickMinorLen = GeometryMath.GetTickLength(chart.Axis(axTop).TickMinor)
            chart.Meta.AxisLoc(iTop) += SpecialFunctions.Add(tickMajorLen, tickMinorLen, chart.Axis(axTop).DataTickLength)

            ' Add half the line width for the case the grid is not active on the
            ' opposite axis.
            If chart.Axis(axTop).Line.Active Then
                chart.Meta.AxisLoc(iTop) += chart.Axis(axTop).Line.Group(0).Style.Width / 2
            End If

            ' The line position is recorded before the grid extension is added. So
            ' AxisLineLoc(iTop) excludes iExtend(iBottom), while AxisLoc(iTop), the data area's
            ' top edge, includes it.
            chart.Meta.AxisLineLoc(iTop) = chart.Meta.AxisLoc(iTop)

            chart.Meta.AxisLoc(iTop) += chart.Meta.iExtend(iBottom)

            ' New top margin for legend starts inside the top margin
            ' Calculate extra offset for Small Top legends
            LabType = chart.Legend.Label.LayType
            ' Meta.LegendTop is separate from Legend.Top. It starts at the data area's top and
            ' adds the legend label's margins plus a spacing factor derived from the label's font
            ' size.
            chart.Meta.LegendTop = chart.Meta.AxisLoc(iTop) + chart.Legend.Label.MarginAbove(LabType) + chart.Legend.Label.MarginBelow(LabType)
            chart.Meta.LegendTop = chart.Meta.LegendTop + AxisScaling.GetSpacingFactor(chart.Legend.Label.Font.Size)

            ' Add space below bottom axis for maximum data point value
            chart.Meta.AxisLoc(iBottom) = chart.Meta.AxisLoc(iTop) + chart.PlotData.DataHeight

            ' The bottom side now uses the local t as its running offset, moving down from the
            ' data area, while AxisLoc(iBottom) stays the data bottom. Example: AxisLoc(iTop) 100
            ' and DataHeight 300 give 400, and with iExtend(iTop) 4 the bottom axis line sits at
            ' 404.
            t = chart.Meta.AxisLoc(iBottom)
            t += chart.Meta.iExtend(iTop)
            chart.Meta.AxisLineLoc(iBottom) = t


            ' Add half the line width for the case the grid is not active on the
            ' opposite axis.
            If chart.Axis(axBottom).Line.Active Then
                ' t is Integer, so half the width is converted with Visual Basic's
                ' round-half-to-even rule. Width 5 adds 2, width 3 adds 2, and width 1 adds 0.
                t += chart.Axis(axBottom).Line.Group(0).Style.Width / 2
            End If

            tickMajorLen = GeometryMath.GetTickLength(chart.Axis(axBottom).TickMajor)
            tickMinorLen = GeometryMath.GetTickLength(chart.Axis(axBottom).TickMinor)
            t += SpecialFunctions.Add(tickMajorLen, tickMinorLen, chart.Axis(axBottom).DataTickLength)

            ' The bottom side stacks line, ticks, reference labels, axis label, legend and titles
            ' in the reverse of the top side's order. Both sides are built outward from the data
            ' area, so the outermost item on each is the title.
            With chart.Axis(axBottom)
                If .Ref.Active Then

                    LabType = .Ref.Label.LayType
                    If .Ref.Label.Rotation(LabType) = 0 Then
                        t += .Ref.LabHeight
                    Else
                        Ang = 90 - Math.Abs(.Ref.Label.Rotation(LabType))
                        t += (.Ref.LabWidth * GeometryMath.Cosine(Ang) + .Ref.LabHeight / 2 * GeometryMath.Sine(Ang))
                    End If
                    ' Add user-defined margin above and below labels.
                    t += (.Ref.Label.MarginAbove(LabType) + .Ref.Label.MarginBelow(LabType))
                End If
            End With


            ' The axis label is laid out after the reference labels, so it lies further from the
            ' data area than they do.
            PlotFormFactory.LayoutTextLine(t, chart.Meta.AxisLabelLoc(iBottom), gfx, chart.Axis(axBottom).Label)

            ' Initialize legend for bottom
            If Not (chart.Legend.ShowLegend = 0) And (chart.Legend.Inside = 0) Then
                ' Positions 3–5 reserve room below the plot. 15 and 16 also appear in the left and
                ' right lists, so they reserve a corner strip on two edges.
                Select Case chart.Legend.Position
                    Case 3, 4, 5, 15, 16
                        t += chart.Legend.Margin(iTop)
                        chart.Legend.Top = t
                        t += (chart.Legend.Height + chart.Legend.Margin(iBottom))
                End Select
            End If


            PlotFormFactory.LayoutTextLine(t, chart.Meta.Title1(iBottom), gfx, chart.Labs.Title1(iBottom))
            PlotFormFactory.LayoutTextLine(t, chart.Meta.Title2(iBottom), gfx, chart.Labs.Title2(iBottom))


            ' Initialize Left side
            chart.Meta.iPlot(iBottom) = t
            ' iPlot(iBottom) is the lowest used offset. Meta.Bottom adds the bottom margin to it,
            ' giving the chart's full extent downward.
            chart.Meta.Bottom = t + chart.PlotData.Margin(iBottom)

            ' The horizontal pass restarts from the left margin and builds inward toward the data
            ' area, in the same order as the top side.
            chart.Meta.AxisLoc(iLeft) = chart.PlotData.Margin(iLeft)

            ' Set leftmost chart border
            chart.Meta.iPlot(iLeft) = chart.Meta.AxisLoc(iLeft)

            ' Add user-defined space for Left/Right titles
            PlotFormFactory.LayoutTextLine(chart.Meta.AxisLoc(iLeft), chart.Meta.Title1(iLeft), gfx, chart.Labs.Title1(iLeft))
            PlotFormFactory.LayoutTextLine(chart.Meta.AxisLoc(iLeft), chart.Meta.Title2(iLeft), gfx, chart.Labs.Title2(iLeft))


            If Not (chart.Legend.ShowLegend = 0) And (chart.Legend.Inside = 0) Then
                Select Case chart.Legend.Position
                    ' Positions 6–8 sit on the left, and 13 and 15 repeat the top and bottom
                    ' corners. Legend.Left is taken after the left legend margin, as Legend.Top
                    ' was taken on the top side.
                    Case 6, 7, 8, 13, 15
                        chart.Meta.AxisLoc(iLeft) += chart.Legend.Margin(iLeft)
                        chart.Legend.Left = chart.Meta.AxisLoc(iLeft)
                        chart.Meta.AxisLoc(iLeft) += (chart.Legend.Width + chart.Legend.Margin(iRight))
                End Select
            End If


            ' An empty or inactive axis label reserves no width at all.
            If (Len(chart.Axis(axLeft).Label.Text) > 0 And chart.Axis(axLeft).Label.Active) Then
                With chart.Axis(axLeft)
                    LabType = .Label.LayType
                    ' Rotation value 3 acts as a layout code here, not an angle. The label is
                    ' measured, MarginAbove is added, AxisLabelLoc(iLeft) records where the label
                    ' starts, and its first measured dimension, lLen, is then reserved
                    ' horizontally. Any other value goes through the generic text-line layout.
                    If .Label.Rotation(LabType) = 3 Then
                        ChartRenderer2.MeasureTextLineRounded(.Label, lLen, lHgt, gfx)
                        chart.Meta.AxisLoc(iLeft) += .Label.MarginAbove(LabType)
                        chart.Meta.AxisLabelLoc(iLeft) = chart.Meta.AxisLoc(iLeft)
                        chart.Meta.AxisLoc(iLeft) += (lLen + .Label.MarginBelow(LabType))
                    Else
                        PlotFormFactory.LayoutTextLine(chart.Meta.AxisLoc(iLeft), chart.Meta.AxisLabelLoc(iLeft), gfx, chart.Axis(axLeft).Label)
                    End If
                End With
            End If

            With chart.Axis(axLeft)
                If .Ref.Active Then
                    LabType = chart.Axis(axLeft).Ref.Label.LayType
                    ' On a vertical axis, at ±90 the label's height runs across and at 0 its width
                    ' does. Other angles use the rotation itself rather than its complement, as
                    ' top and bottom do. Example: -45 gives Ang 45.
                    If .Ref.Label.Rotation(LabType) = 90 Then
                        chart.Meta.AxisLoc(iLeft) += .Ref.LabHeight
                    ElseIf .Ref.Label.Rotation(LabType) = -90 Then
                        chart.Meta.AxisLoc(iLeft) += .Ref.LabHeight
                    ElseIf .Ref.Label.Rotation(LabType) = 0 Then
                        chart.Meta.AxisLoc(iLeft) += .Ref.LabWidth
                    Else
                        Ang = Math.Abs(.Ref.Label.Rotation(LabType))
                        chart.Meta.AxisLoc(iLeft) += (.Ref.LabWidth * GeometryMath.Cosine(Ang) + .Ref.LabHeight / 2 * GeometryMath.Sine(Ang))
                    End If
                    ' Add user-defined margin above and below labels.
                    chart.Meta.AxisLoc(iLeft) += (.Ref.Label.MarginAbove(LabType) + .Ref.Label.MarginBelow(LabType))
                End If
            End With

            tickMajorLen = GeometryMath.GetTickLength(chart.Axis(axLeft).TickMajor)
            tickMinorLen = GeometryMath.GetTickLength(chart.Axis(axLeft).TickMinor)
            chart.Meta.AxisLoc(iLeft) += SpecialFunctions.Add(tickMajorLen, tickMinorLen, chart.Axis(axLeft).DataTickLength)

            ' Add half the line width for the case the grid is not active on the
            ' opposite axis.
            If chart.Axis(axLeft).Line.Active Then
                chart.Meta.AxisLoc(iLeft) += chart.Axis(axLeft).Line.Group(0).Style.Width / 2
            End If

            ' As on the top side, the line is fixed before the extension is added. So the data
            ' area's left edge, AxisLoc(iLeft), lies iExtend(iLeft) inside the left axis line.
            chart.Meta.AxisLineLoc(iLeft) = chart.Meta.AxisLoc(iLeft)

            ' Add zero value offset for bottom of chart.
            chart.Meta.AxisLoc(iLeft) += chart.Meta.iExtend(iLeft)

            ' Initialize Right Side
            chart.Meta.AxisLoc(iRight) = chart.Meta.AxisLoc(iLeft) + chart.PlotData.DataWidth
            ' AxisLoc(iRight), the data area's right edge, lies DataWidth past the left edge. From
            ' there t grows outward through extension, line, ticks, half line width, reference
            ' labels, axis label, legend and titles. Example: left 60 and DataWidth 500 give 560.
            t = chart.Meta.AxisLoc(iRight)
            t += chart.Meta.iExtend(iRight)
            chart.Meta.AxisLineLoc(iRight) = t
            tickMajorLen = GeometryMath.GetTickLength(chart.Axis(axRight).TickMajor)
            tickMinorLen = GeometryMath.GetTickLength(chart.Axis(axRight).TickMinor)
            t += SpecialFunctions.Add(tickMajorLen, tickMinorLen, chart.Axis(axRight).DataTickLength)

            ' Add half the line width for the case the grid is not active on the
            ' opposite axis.
            If chart.Axis(axRight).Line.Active Then
                t += chart.Axis(axRight).Line.Group(0).Style.Width / 2
            End If

            ' Begin with horizontal offset from left edge
            ' Add offset for any right side labels.
            With chart.Axis(axRight)
                If .Ref.Active Then
                    LabType = chart.Axis(axRight).Ref.Label.LayType
                    If .Ref.Label.Rotation(LabType) = 90 Then
                        t += .Ref.LabHeight
                    ElseIf .Ref.Label.Rotation(LabType) = -90 Then
                        t += .Ref.LabHeight
                    ElseIf .Ref.Label.Rotation(LabType) = 0 Then
                        t += .Ref.LabWidth
                    Else
                        Ang = Math.Abs(.Ref.Label.Rotation(LabType))
                        t += (.Ref.LabWidth * GeometryMath.Cosine(Ang) + .Ref.LabHeight / 2 * GeometryMath.Sine(Ang))
                    End If
                    ' Add user-defined margin above and below labels.
                    t += (.Ref.Label.MarginAbove(LabType) + .Ref.Label.MarginBelow(LabType))
                End If
            End With


            If (Len(chart.Axis(axRight).Label.Text) > 0 And chart.Axis(axRight).Label.Active) Then
                With chart.Axis(axRight)
                    LabType = chart.Axis(axRight).Label.LayType
                    ' Rotation code 3 reserves the measured width tw. AxisLabelLoc(iRight) marks
                    ' where the label starts, after MarginAbove.
                    If .Label.Rotation(LabType) = 3 Then
                        ChartRenderer2.MeasureTextLineRounded(.Label, tw, tH, gfx)
                        t += .Label.MarginAbove(LabType)
                        chart.Meta.AxisLabelLoc(iRight) = t
                        t += (tw + .Label.MarginBelow(LabType))
                    Else
                        PlotFormFactory.LayoutTextLine(t, chart.Meta.AxisLabelLoc(iRight), gfx, chart.Axis(axRight).Label)
                    End If
                End With
            End If

            ' Initialize right legend
            If Not (chart.Legend.ShowLegend = 0) And (chart.Legend.Inside = 0) Then
                Select Case chart.Legend.Position
                    ' Right-side positions, where 14 and 16 are the corners also counted on the
                    ' top or bottom. Legend.Left is taken after the legend's left margin.
                    Case 9, 10, 11, 14, 16
                        t += chart.Legend.Margin(iLeft)
                        chart.Legend.Left = t
                        t += (chart.Legend.Width + chart.Legend.Margin(iRight))
                End Select
            End If
            ' The titles are outermost on the right. After these calls, t holds the right side's
            ' final extent, which is later used for RightEdge and iPlot(iRight).
            PlotFormFactory.LayoutTextLine(t, chart.Meta.Title1(iRight), gfx, chart.Labs.Title1(iRight))
            PlotFormFactory.LayoutTextLine(t, chart.Meta.Title2(iRight), gfx, chart.Labs.Title2(iRight))

            ' Initialize inside legends
            If Not (chart.Legend.ShowLegend = 0) Then
                ' Position 12 is centred on the data area whenever the legend is shown, whatever
                ' Inside holds, and LabType serves only as a scratch span here. Example: data area
                ' from 100 to 400 (span 300) with legend height 80 gives Top 100 + 110 = 210. A
                ' legend taller than the span is pinned to the top edge.
                If chart.Legend.Position = 12 Then
                    LabType = Math.Abs(chart.Meta.AxisLoc(iBottom) - chart.Meta.AxisLoc(iTop))
                    If LabType > chart.Legend.Height Then
                        chart.Legend.Top = chart.Meta.AxisLoc(iTop) + (LabType - chart.Legend.Height) / 2
                    Else
                        chart.Legend.Top = chart.Meta.AxisLoc(iTop)
                    End If


                    LabType = Math.Abs(chart.Meta.AxisLoc(iLeft) - chart.Meta.AxisLoc(iRight))
                    If LabType > chart.Legend.Width Then
                        chart.Legend.Left = chart.Meta.AxisLoc(iLeft) + (LabType - chart.Legend.Width) / 2
                    Else
                        chart.Legend.Left = chart.Meta.AxisLoc(iLeft)
                    End If
                End If
            End If


            ' ShowLegend is tested as a Boolean here, so any nonzero value counts as shown, which
            ' agrees with the "= 0" tests above.
            If chart.Legend.ShowLegend Then
                ' For inside legends, this block sets the coordinate that pulls the legend in from
                ' the edge it hugs, using the legend margin from the data area. Positions 9–11 hug
                ' the right edge, 0–2 the top, 6–8 the left and 3–5 the bottom.
                If chart.Legend.Inside = 1 Then
                    Select Case chart.Legend.Position

                        Case 9, 10, 11
                            chart.Legend.Left = chart.Meta.AxisLoc(iRight) - chart.Legend.Width - chart.Legend.Margin(iRight)
                        Case 0, 1, 2
                            chart.Legend.Top = chart.Meta.AxisLoc(iTop) + chart.Legend.Margin(iTop)
                        Case 6, 7, 8
                            chart.Legend.Left = chart.Meta.AxisLoc(iLeft) + chart.Legend.Margin(iLeft)
                        Case 3, 4, 5
                            chart.Legend.Top = chart.Meta.AxisLoc(iBottom) - chart.Legend.Height - chart.Legend.Margin(iBottom)
                    End Select
                End If

                ' This block sets the coordinate along the edge. 6 and 9 align top, 7 and 10
                ' centre vertically, and 8 and 11 align bottom; 0 and 3 align left, 1 and 4 centre
                ' horizontally, and 2 and 5 align right. Inside legends add the legend margin at
                ' aligned ends.
                Select Case chart.Legend.Position

                    Case 6, 9
                        If chart.Legend.Inside = 0 Then
                            chart.Legend.Top = chart.Meta.AxisLoc(iTop)
                        Else
                            chart.Legend.Top = chart.Meta.AxisLoc(iTop) + chart.Legend.Margin(iTop)
                        End If


                    Case 7
                        tmpDel = Math.Abs(chart.Meta.AxisLoc(iBottom) - chart.Meta.AxisLoc(iTop))
                        If tmpDel > chart.Legend.Height Then
                            chart.Legend.Top = chart.Meta.AxisLoc(iTop) + (tmpDel - chart.Legend.Height) / 2
                        Else
                            chart.Legend.Top = chart.Meta.AxisLoc(iTop)
                        End If

                    Case 10
                        tmpDel = Math.Abs(chart.Meta.AxisLoc(iBottom) - chart.Meta.AxisLoc(iTop))
                        If tmpDel > chart.Legend.Height Then
                            chart.Legend.Top = chart.Meta.AxisLoc(iTop) + (tmpDel - chart.Legend.Height) / 2
                        Else
                            chart.Legend.Top = chart.Meta.AxisLoc(iTop)
                        End If

                    Case 8, 11
                        If chart.Legend.Inside = 0 Then
                            tmpDel = Math.Abs(chart.Meta.AxisLoc(iBottom) - chart.Meta.AxisLoc(iTop))
                            If tmpDel > chart.Legend.Height Then
                                ' Outside bottom alignment uses Top = AxisLoc(iTop) + (span −
                                ' height). With span 300 and height 80 this gives Top at
                                ' AxisLoc(iTop)+220, so the legend's bottom meets the data area's
                                ' bottom.
                                chart.Legend.Top = chart.Meta.AxisLoc(iTop) + (tmpDel - chart.Legend.Height)
                            Else
                                chart.Legend.Top = chart.Meta.AxisLoc(iTop)
                            End If
                        Else
                            chart.Legend.Top = chart.Meta.AxisLoc(iBottom) - chart.Legend.Height - chart.Legend.Margin(iBottom)
                        End If

                    Case 0, 3
                        If chart.Legend.Inside = 0 Then

                            chart.Legend.Left = chart.Meta.AxisLoc(iLeft)
                        Else
                            chart.Legend.Left = chart.Meta.AxisLoc(iLeft) + chart.Legend.Margin(iLeft)
                        End If

                    Case 1, 4
                        tmpDel = Math.Abs(chart.Meta.AxisLoc(iLeft) - chart.Meta.AxisLoc(iRight))
                        If tmpDel > chart.Legend.Width Then
                            chart.Legend.Left = chart.Meta.AxisLoc(iLeft) + (tmpDel - chart.Legend.Width) / 2
                        Else
                            chart.Legend.Left = chart.Meta.AxisLoc(iLeft)
                        End If

                    Case 2, 5
                        If chart.Legend.Inside = 0 Then
                            tmpDel = Math.Abs(chart.Meta.AxisLoc(iLeft) - chart.Meta.AxisLoc(iRight))
                            If tmpDel > chart.Legend.Width Then
                                ' This mirrors the bottom case. With span 500 and width 120, Left
                                ' is AxisLoc(iLeft)+380, so the legend ends at the data area's
                                ' right edge.
                                chart.Legend.Left = chart.Meta.AxisLoc(iLeft) + (tmpDel - chart.Legend.Width)
                            Else
                                chart.Legend.Left = chart.Meta.AxisLoc(iLeft)
                            End If
                        Else
                            chart.Legend.Left = chart.Meta.AxisLoc(iRight) - chart.Legend.Margin(iRight) - chart.Legend.Width
                        End If
                End Select

                ' Subtract legend offset for extended grid
                Select Case chart.Legend.Inside
                    ' Inside legends move outward by the extension on each edge they touch; for
                    ' example, position 0 moves left by iExtend(iLeft) and up by iExtend(iBottom).
                    ' Outside legends at end-aligned positions move along their edge instead. An
                    ' Inside value other than 0 or 1 gets no shift.
                    Case 1
                        Select Case chart.Legend.Position
                            Case 1
                                chart.Legend.Top -= chart.Meta.iExtend(iBottom)
                            Case 4
                                chart.Legend.Top += chart.Meta.iExtend(iTop)
                            Case 10
                                chart.Legend.Left += chart.Meta.iExtend(iRight)
                            Case 7
                                chart.Legend.Left -= chart.Meta.iExtend(iLeft)


                            Case 0
                                chart.Legend.Left -= chart.Meta.iExtend(iLeft)
                                chart.Legend.Top -= chart.Meta.iExtend(iBottom)


                            Case 2
                                chart.Legend.Top -= chart.Meta.iExtend(iBottom)
                                chart.Legend.Left += chart.Meta.iExtend(iRight)


                            Case 3
                                chart.Legend.Left -= chart.Meta.iExtend(iLeft)
                                chart.Legend.Top += chart.Meta.iExtend(iTop)

                            Case 5
                                chart.Legend.Top += chart.Meta.iExtend(iTop)
                                chart.Legend.Left += chart.Meta.iExtend(iRight)
                        End Select
                    Case 0
                        Select Case chart.Legend.Position
                            Case 0, 3
                                chart.Legend.Left -= chart.Meta.iExtend(iLeft)
                            Case 2, 5
                                chart.Legend.Left += chart.Meta.iExtend(iRight)
                            Case 6, 9
                                chart.Legend.Top -= chart.Meta.iExtend(iBottom)
                            Case 8, 11
                                chart.Legend.Top += chart.Meta.iExtend(iTop)
                        End Select
                End Select
            End If

            ' Center bottom and top labes if set to rotation +-90
            ' For global left and right labels.
            With chart.Axis(axLeft)
                ' A left label with rotation code 3 also gets a vertical position. HortAlign 0
                ' centres it on the data top, 1 on the midpoint and 2 on the bottom, each raised
                ' by half the measured height sh. Example: top 100, bottom 400, sh 20 and
                ' alignment 1 give 250 − 10 = 240.
                LabType = .Label.LayType
                If .Label.Rotation(LabType) = 3 Then
                    ChartRenderer2.MeasureTextLineRounded(.Label, sw, sh, gfx)
                    Select Case .Label.HortAlign(LabType)
                        Case 0
                            .Label.VertPosition(LabType) = chart.Meta.AxisLoc(iTop) - sh / 2
                        Case 1
                            .Label.VertPosition(LabType) = (chart.Meta.AxisLoc(iTop) + chart.Meta.AxisLoc(iBottom)) / 2 - sh / 2
                        Case 2
                            .Label.VertPosition(LabType) = chart.Meta.AxisLoc(iBottom) - sh / 2
                    End Select
                End If
            End With

            ' Same vertical centring for the right axis label, using its own measured height tH2.
            With chart.Axis(axRight)
                LabType = .Label.LayType
                If .Label.Rotation(LabType) = 3 Then
                    ChartRenderer2.MeasureTextLineRounded(.Label, tw2, tH2, gfx)
                    Select Case .Label.HortAlign(LabType)
                        Case 0
                            .Label.VertPosition(LabType) = chart.Meta.AxisLoc(iTop) - tH2 / 2
                        Case 1
                            .Label.VertPosition(LabType) = (chart.Meta.AxisLoc(iTop) + chart.Meta.AxisLoc(iBottom)) / 2 - tH2 / 2
                        Case 2
                            .Label.VertPosition(LabType) = chart.Meta.AxisLoc(iBottom) - tH2 / 2
                    End Select
                End If
            End With

            ' Set rightmost chart border
            chart.Meta.RightEdge = t + chart.PlotData.Margin(iRight)
            ' The legend placement above never changes t, so RightEdge adds the right margin to
            ' the right side's outermost offset. The legend shifts that follow run after every
            ' placement and extension adjustment: a positive ShiftV raises the legend and a
            ' positive ShiftH moves it right.
            chart.Meta.iPlot(iRight) = t

            ' Adjust for user values of Y offset
            chart.Legend.Top -= chart.Legend.ShiftV

            ' Adjust for user values of X offset
            chart.Legend.Left += chart.Legend.ShiftH

            With chart
                ' Each call needs both line positions of an axis pair, so this runs only after
                ' both passes. Each call passes its own line first and the opposite line second,
                ' together with the crossing setting and the opposite scale and log base. Left and
                ' right axes use the XAxisIndex intercept and slope; top and bottom use the
                ' YAxisIndex ones.
                .Meta.AxisExactLoc(iLeft) = ChartRenderer2.ResolveAxisOffset(.Axis(axLeft).CrossesAxis, .Axis(axLeft).ScaleOpposite, .Axis(axLeft).LogBaseIdOpposite, .Meta.AxisLineLoc(iLeft), .Meta.AxisLineLoc(iRight), .Meta.Intercept(.Meta.XAxisIndex), .Meta.Slope(.Meta.XAxisIndex))
                .Meta.AxisExactLoc(iRight) = ChartRenderer2.ResolveAxisOffset(.Axis(axRight).CrossesAxis, .Axis(axRight).ScaleOpposite, .Axis(axRight).LogBaseIdOpposite, .Meta.AxisLineLoc(iRight), .Meta.AxisLineLoc(iLeft), .Meta.Intercept(.Meta.XAxisIndex), .Meta.Slope(.Meta.XAxisIndex))
                .Meta.AxisExactLoc(iTop) = ChartRenderer2.ResolveAxisOffset(.Axis(axTop).CrossesAxis, .Axis(axTop).ScaleOpposite, .Axis(axTop).LogBaseIdOpposite, .Meta.AxisLineLoc(iTop), .Meta.AxisLineLoc(iBottom), .Meta.Intercept(.Meta.YAxisIndex), .Meta.Slope(.Meta.YAxisIndex))
                .Meta.AxisExactLoc(iBottom) = ChartRenderer2.ResolveAxisOffset(.Axis(axBottom).CrossesAxis, .Axis(axBottom).ScaleOpposite, .Axis(axBottom).LogBaseIdOpposite, .Meta.AxisLineLoc(iBottom), .Meta.AxisLineLoc(iTop), .Meta.Intercept(.Meta.YAxisIndex), .Meta.Slope(.Meta.YAxisIndex))
            End With


        End Sub
    End Module
End Namespace
