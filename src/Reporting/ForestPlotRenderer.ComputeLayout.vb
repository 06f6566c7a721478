' Computes the pixel layout of a forest plot on the supplied Graphics and numbers the plot's
' drawable object kinds. ComputeLayout builds the vertical stack from the top margin down through
' the titles, an outside legend, the top axis label, the reference labels, the ticks and the axis
' line, then the data area, then mirrors those pieces below it. It then builds the horizontal
' stack from left to right the same way. Results go into d.Meta (AxisLoc, AxisLineLoc,
' AxisLabelLoc, iPlot, Bottom, RightEdge) and into d.Legend Top and Left. The legend is then
' placed from its Position code and Inside flag, vertical axis labels get their positions, and
' exact axis crossings are resolved last from the finished line positions. AssignObjectOrder
' separately fills d.ObjOrder from d.Order.
Namespace Reporting
    Partial Module ForestPlotRenderer

        ''' <summary>
        ''' Lays out the plot by mutating d. It reads sizes that must already be set: Legend.Height
        ''' and Width, each axis Ref.LabHeight and LabWidth, Meta.iExtend, and PlotData.DataHeight,
        ''' DataWidth and Margin. e supplies text measurement.
        ''' </summary>
        Public Sub ComputeLayout(ByRef d As ForestPlotStructure, ByRef e As Graphics)

            Dim iTop, iBottom, iLeft, iRight As Integer
            Dim topAxis, bottomAxis, leftAxis, rightAxis, lay As Integer
            Dim bottomLoc, rightLoc, span, OffsetAngle, iMajor, iMinor As Integer
            Dim txtTHeight, txtTWidth, txtRHeight, txtRWidth, h, w, h2, w2 As Integer

            ' Side indices are 0 left, 1 right, 2 top, 3 bottom, and the axis indices use the same
            ' numbering. So AxisLoc(iTop) and Axis(topAxis) always refer to the same side.
            iTop = 2
            iBottom = 3
            iLeft = 0
            iRight = 1
            topAxis = 2
            bottomAxis = 3
            rightAxis = 1
            leftAxis = 0
            d.Meta.iAxisActive(topAxis) = d.Axis(topAxis).Line.Active
            d.Meta.iAxisActive(bottomAxis) = d.Axis(bottomAxis).Line.Active
            d.Meta.iAxisActive(leftAxis) = d.Axis(leftAxis).Line.Active
            d.Meta.iAxisActive(rightAxis) = d.Axis(rightAxis).Line.Active
            ' iPlot(iTop) is the outer edge of drawn content, which is just the top margin.
            ' iPlot(iBottom) is set only after the whole bottom stack is built.
            d.Meta.iPlot(iTop) = d.PlotData.Margin(iTop)

            '----- Start at top of active plot and work down ------

            d.Meta.AxisLoc(iTop) = d.PlotData.Margin(iTop)
            ' Each call receives the running top coordinate plus the Meta slot for that text's
            ' position, so Title1 and Title2 are stacked from the margin inward.
            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(iTop), d.Meta.Title1(iTop), e, d.Labs.Title1(iTop))
            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(iTop), d.Meta.Title2(iTop), e, d.Labs.Title2(iTop))
            ' Codes 0, 1, 2, 13 and 14 reserve a band above the plot. Codes 13 and 14 are also
            ' matched in the left or right block, so a corner legend gets both its Top and its
            ' Left from reserved bands.
            If (d.Legend.ShowLegend <> 0) And d.Legend.Inside = 0 Then
                Select Case d.Legend.Position
                    Case 0, 1, 2, 13, 14
                        ' Example: with a running top of 40, Margin(iTop) 5, Height 30 and
                        ' Margin(iBottom) 5, Legend.Top becomes 45 and the running top becomes 80.
                        d.Meta.AxisLoc(iTop) = d.Meta.AxisLoc(iTop) + d.Legend.Margin(iTop)
                        d.Legend.Top = d.Meta.AxisLoc(iTop)
                        d.Meta.AxisLoc(iTop) = d.Meta.AxisLoc(iTop) + (d.Legend.Height + d.Legend.Margin(iBottom))
                End Select
            End If
            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(iTop), d.Meta.AxisLabelLoc(iTop), e, d.Axis(topAxis).Label)
            With d.Axis(topAxis)
                ' lay selects which layout variant of the per-layout label arrays (Rotation,
                ' margins, alignment) applies.
                lay = .Ref.Label.LayType
                If .Ref.Active Then
                    If .Ref.Label.Rotation(lay) = 0 Then
                        d.Meta.AxisLoc(iTop) = d.Meta.AxisLoc(iTop) + .Ref.LabHeight
                    Else
                        ' Rotated reference labels take a depth mixing width and height through
                        ' OffsetAngle = 90 - |rotation|. For example, a rotation of -30 gives 60,
                        ' so the added depth is LabWidth*Cosine(60) + LabHeight/2*Sine(60).
                        OffsetAngle = 90 - Math.Abs(.Ref.Label.Rotation(lay))
                        d.Meta.AxisLoc(iTop) = d.Meta.AxisLoc(iTop) + (.Ref.LabWidth * GeometryMath.Cosine(OffsetAngle) + .Ref.LabHeight / 2 * GeometryMath.Sine(OffsetAngle))
                    End If
                    d.Meta.AxisLoc(iTop) = d.Meta.AxisLoc(iTop) + (.Ref.Label.MarginAbove(lay) + .Ref.Label.MarginBelow(lay))
                End If
            End With
            '--- Move below axis cross-hatch tick marks ---
            iMajor = GeometryMath.GetTickLength(d.Axis(topAxis).TickMajor)
            iMinor = GeometryMath.GetTickLength(d.Axis(topAxis).TickMinor)
            ' Tick depth is combined from the major and minor tick lengths and the axis
            ' DataTickLength by SpecialFunctions.Add, rather than simply summed here.
            d.Meta.AxisLoc(iTop) = d.Meta.AxisLoc(iTop) + SpecialFunctions.Add(iMajor, iMinor, d.Axis(topAxis).DataTickLength)

            '--- Move below axis --
            If d.Axis(topAxis).Line.Active Then
                ' Half the line width is added so that AxisLineLoc marks the line's centre. The
                ' Double result is rounded into the Integer with banker's rounding: width 3 gives
                ' 2, width 5 gives 2.
                d.Meta.AxisLoc(iTop) = d.Meta.AxisLoc(iTop) + d.Axis(topAxis).Line.Group(0).Style.Width / 2
            End If
            ' The top axis line is drawn here. This value feeds ResolveAxisOffset at the end, and
            ' the inside-legend correction relies on it being exactly iExtend(iBottom) above the
            ' data top.
            d.Meta.AxisLineLoc(iTop) = d.Meta.AxisLoc(iTop)

            ' iExtend(iBottom) is the gap between the top axis line and the data area;
            ' AxisLoc(iTop) is now the data top edge.
            d.Meta.AxisLoc(iTop) = d.Meta.AxisLoc(iTop) + d.Meta.iExtend(iBottom)

            '--------------------------- Setup Bottom Axis ----------------------  
            lay = d.Legend.Label.LayType
            ' LegendTop is derived from the data top plus the legend label margins and a font-size
            ' spacing factor. It is separate from Legend.Top and is not changed by the legend
            ' placement below.
            d.Meta.LegendTop = d.Meta.AxisLoc(iTop) + d.Legend.Label.MarginAbove(lay) + d.Legend.Label.MarginBelow(lay)
            d.Meta.LegendTop = d.Meta.LegendTop + AxisScaling.GetSpacingFactor(d.Legend.Label.Font.Size)

            ' The data bottom edge is the data top plus DataHeight. bottomLoc then runs outward
            ' while AxisLoc(iBottom) stays at the data edge.
            d.Meta.AxisLoc(iBottom) = d.Meta.AxisLoc(iTop) + d.PlotData.DataHeight
            bottomLoc = d.Meta.AxisLoc(iBottom)

            '--- Add space for below data extremes -----
            bottomLoc = bottomLoc + d.Meta.iExtend(iTop)
            ' The bottom axis line sits iExtend(iTop) below the data, mirroring the top gap.
            d.Meta.AxisLineLoc(iBottom) = bottomLoc

            If d.Axis(bottomAxis).Line.Active Then
                bottomLoc = bottomLoc + d.Axis(bottomAxis).Line.Group(0).Style.Width / 2
            End If

            '--- Move below axis cross-hatch tick marks ---
            iMajor = GeometryMath.GetTickLength(d.Axis(bottomAxis).TickMajor)
            iMinor = GeometryMath.GetTickLength(d.Axis(bottomAxis).TickMinor)
            ' The bottom stack mirrors the top one in reverse: half line width, ticks, reference
            ' labels, axis label, legend, titles.
            bottomLoc = bottomLoc + SpecialFunctions.Add(iMajor, iMinor, d.Axis(bottomAxis).DataTickLength)

            ' Same rotation rule as the top axis, so label depth grows with the label's projected
            ' height.
            With d.Axis(bottomAxis)
                If .Ref.Active Then
                    lay = .Ref.Label.LayType
                    If .Ref.Label.Rotation(lay) = 0 Then
                        bottomLoc = bottomLoc + .Ref.LabHeight
                    Else
                        OffsetAngle = 90 - Math.Abs(.Ref.Label.Rotation(lay))
                        bottomLoc = bottomLoc + (.Ref.LabWidth * GeometryMath.Cosine(OffsetAngle) + .Ref.LabHeight / 2 * GeometryMath.Sine(OffsetAngle))
                    End If
                    bottomLoc = bottomLoc + (.Ref.Label.MarginAbove(lay) + .Ref.Label.MarginBelow(lay))
                End If
            End With

            PlotFormFactory.LayoutTextLine(bottomLoc, d.Meta.AxisLabelLoc(iBottom), e, d.Axis(bottomAxis).Label)

            If (d.Legend.ShowLegend <> 0) And d.Legend.Inside = 0 Then
                Select Case d.Legend.Position
                    ' Codes 3, 4, 5, 15 and 16 reserve a band below the plot.
                    Case 3, 4, 5, 15, 16
                        bottomLoc = bottomLoc + d.Legend.Margin(iTop)
                        d.Legend.Top = bottomLoc
                        bottomLoc = bottomLoc + (d.Legend.Height + d.Legend.Margin(iBottom))
                End Select
            End If

            PlotFormFactory.LayoutTextLine(bottomLoc, d.Meta.Title1(iBottom), e, d.Labs.Title1(iBottom))
            PlotFormFactory.LayoutTextLine(bottomLoc, d.Meta.Title2(iBottom), e, d.Labs.Title2(iBottom))

            ' iPlot(iBottom) is where content ends. Bottom adds the bottom margin to give the
            ' overall drawing height.
            d.Meta.iPlot(iBottom) = bottomLoc
            d.Meta.Bottom = bottomLoc + d.PlotData.Margin(iBottom)

            '------------------------------- Setup Left axis --------------------------------------
            d.Meta.AxisLoc(iLeft) = d.PlotData.Margin(iLeft)
            d.Meta.iPlot(iLeft) = d.Meta.AxisLoc(iLeft)

            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(iLeft), d.Meta.Title1(iLeft), e, d.Labs.Title1(iLeft))
            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(iLeft), d.Meta.Title2(iLeft), e, d.Labs.Title2(iLeft))
            If (d.Legend.ShowLegend <> 0) And d.Legend.Inside = 0 Then
                Select Case d.Legend.Position
                    ' Codes 6, 7, 8, 13 and 15 reserve a band left of the plot.
                    Case 6, 7, 8, 13, 15
                        d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + d.Legend.Margin(iLeft)
                        d.Legend.Left = d.Meta.AxisLoc(iLeft)
                        d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + (d.Legend.Width + d.Legend.Margin(iRight))
                End Select
            End If

            '------- The left axis spacer group goes against the axis
            If Len(d.Axis(leftAxis).Label.Text) > 0 And d.Axis(leftAxis).Label.Active Then
                lay = d.Axis(leftAxis).Label.LayType
                If d.Axis(leftAxis).Label.Rotation(lay) = 3 Then
                    ChartRenderer2.MeasureTextLineRounded(d.Axis(leftAxis).Label, txtTHeight, txtTWidth, e)
                    d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + d.Axis(leftAxis).Label.MarginAbove(lay)
                    d.Meta.AxisLabelLoc(iLeft) = d.Meta.AxisLoc(iLeft)
                    d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + (txtTHeight + d.Axis(leftAxis).Label.MarginBelow(lay))
                Else
                    PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(iLeft), d.Meta.AxisLabelLoc(iLeft), e, d.Axis(leftAxis).Label)
                End If
            End If

            With d.Axis(leftAxis)
                If .Ref.Active Then
                    lay = d.Axis(leftAxis).Ref.Label.LayType
                    ' For side axes, a label at ±90 occupies its height and an unrotated label
                    ' occupies its width. Any other angle uses |rotation| directly as OffsetAngle,
                    ' unlike the top and bottom axes, which use 90 - |rotation|.
                    If .Ref.Label.Rotation(lay) = 90 Then
                        d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + .Ref.LabHeight
                    ElseIf .Ref.Label.Rotation(lay) = -90 Then
                        d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + .Ref.LabHeight
                    ElseIf .Ref.Label.Rotation(lay) = 0 Then
                        d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + .Ref.LabWidth
                    Else
                        OffsetAngle = Math.Abs(.Ref.Label.Rotation(lay))
                        d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + (.Ref.LabWidth * GeometryMath.Cosine(OffsetAngle) + .Ref.LabHeight / 2 * GeometryMath.Sine(OffsetAngle))
                    End If
                    d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + (.Ref.Label.MarginAbove(lay) + .Ref.Label.MarginBelow(lay))
                End If
            End With
            '--- Move below axis cross-hatch tick marks ---
            iMajor = GeometryMath.GetTickLength(d.Axis(leftAxis).TickMajor)
            iMinor = GeometryMath.GetTickLength(d.Axis(leftAxis).TickMinor)
            d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + SpecialFunctions.Add(iMajor, iMinor, d.Axis(leftAxis).DataTickLength)

            '--- Move below axis --
            If d.Axis(leftAxis).Line.Active Then
                d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + d.Axis(leftAxis).Line.Group(0).Style.Width / 2
            End If
            d.Meta.AxisLineLoc(iLeft) = d.Meta.AxisLoc(iLeft)

            ' iExtend(iLeft) separates the left axis line from the data, so AxisLoc(iLeft) ends as
            ' the data left edge.
            d.Meta.AxisLoc(iLeft) = d.Meta.AxisLoc(iLeft) + d.Meta.iExtend(iLeft)

            '--------------------------- Setup Right Axis ----------------------  
            d.Meta.AxisLoc(iRight) = d.Meta.AxisLoc(iLeft) + d.PlotData.DataWidth
            rightLoc = d.Meta.AxisLoc(iRight)

            '--- Add space for below data extremes -----
            rightLoc = rightLoc + d.Meta.iExtend(iRight)
            d.Meta.AxisLineLoc(iRight) = rightLoc

            '--- Move below axis cross-hatch tick marks ---
            iMajor = GeometryMath.GetTickLength(d.Axis(rightAxis).TickMajor)
            iMinor = GeometryMath.GetTickLength(d.Axis(rightAxis).TickMinor)
            ' Here ticks are added before the half line width, the reverse of the left side. Both
            ' are plain additions, so the total is unaffected.
            rightLoc = rightLoc + SpecialFunctions.Add(iMajor, iMinor, d.Axis(rightAxis).DataTickLength)

            '--- Move below axis --
            If d.Axis(rightAxis).Line.Active Then
                rightLoc = rightLoc + d.Axis(rightAxis).Line.Group(0).Style.Width / 2
            End If

            With d.Axis(rightAxis)
                If .Ref.Active Then
                    lay = .Ref.Label.LayType
                    If .Ref.Label.Rotation(lay) = 90 Then
                        rightLoc = rightLoc + .Ref.LabHeight
                    ElseIf .Ref.Label.Rotation(lay) = -90 Then
                        rightLoc = rightLoc + .Ref.LabHeight
                    ElseIf .Ref.Label.Rotation(lay) = 0 Then
                        rightLoc = rightLoc + .Ref.LabWidth
                    Else
                        OffsetAngle = Math.Abs(.Ref.Label.Rotation(lay))
                        rightLoc = rightLoc + (.Ref.LabWidth * GeometryMath.Cosine(OffsetAngle) + .Ref.LabHeight / 2 * GeometryMath.Sine(OffsetAngle))
                    End If
                    rightLoc = rightLoc + (.Ref.Label.MarginAbove(lay) + .Ref.Label.MarginBelow(lay))
                End If
            End With
            ' The right label comes after the reference labels, further from the data, which
            ' mirrors the left side's order.
            If Len(d.Axis(rightAxis).Label.Text) > 0 And d.Axis(rightAxis).Label.Active Then
                lay = d.Axis(rightAxis).Label.LayType
                If d.Axis(rightAxis).Label.Rotation(lay) = 3 Then
                    ChartRenderer2.MeasureTextLineRounded(d.Axis(rightAxis).Label, txtRHeight, txtRWidth, e)
                    rightLoc = rightLoc + d.Axis(rightAxis).Label.MarginAbove(lay)
                    d.Meta.AxisLabelLoc(iRight) = rightLoc
                    rightLoc = rightLoc + (txtRHeight + d.Axis(rightAxis).Label.MarginBelow(lay))
                Else
                    PlotFormFactory.LayoutTextLine(rightLoc, d.Meta.AxisLabelLoc(iRight), e, d.Axis(rightAxis).Label)
                End If
            End If

            If (d.Legend.ShowLegend <> 0) And d.Legend.Inside = 0 Then
                Select Case d.Legend.Position
                    ' Codes 9, 10, 11, 14 and 16 reserve a band right of the plot.
                    Case 9, 10, 11, 14, 16
                        rightLoc = rightLoc + d.Legend.Margin(iLeft)
                        d.Legend.Left = rightLoc
                        rightLoc = rightLoc + (d.Legend.Width + d.Legend.Margin(iRight))
                End Select
            End If

            PlotFormFactory.LayoutTextLine(rightLoc, d.Meta.Title1(iRight), e, d.Labs.Title1(iRight))
            PlotFormFactory.LayoutTextLine(rightLoc, d.Meta.Title2(iRight), e, d.Labs.Title2(iRight))

            '------------------------------- Legend placement --------------------------------------
            If (d.Legend.ShowLegend <> 0) And d.Legend.Position = 12 Then
                span = System.Math.Abs(d.Meta.AxisLoc(iBottom) - d.Meta.AxisLoc(iTop))
                If span > d.Legend.Height Then
                    d.Legend.Top = d.Meta.AxisLoc(iTop) + (span - d.Legend.Height) / 2
                Else
                    d.Legend.Top = d.Meta.AxisLoc(iTop)
                End If
                span = System.Math.Abs(d.Meta.AxisLoc(iLeft) - d.Meta.AxisLoc(iRight))
                If span > d.Legend.Width Then
                    d.Legend.Left = d.Meta.AxisLoc(iLeft) + (span - d.Legend.Width) / 2
                Else
                    d.Legend.Left = d.Meta.AxisLoc(iLeft)
                End If
            End If

            ' Any nonzero ShowLegend counts as True here.
            If d.Legend.ShowLegend Then
                ' An inside legend sits within the data area: its band edge is the data edge moved
                ' inward by the matching margin.
                If d.Legend.Inside = 1 Then
                    Select Case d.Legend.Position
                        Case 9, 10, 11
                            d.Legend.Left = d.Meta.AxisLoc(iRight) - d.Legend.Width - d.Legend.Margin(iRight)
                        Case 0, 1, 2
                            d.Legend.Top = d.Meta.AxisLoc(iTop) + d.Legend.Margin(iTop)
                        Case 6, 7, 8
                            d.Legend.Left = d.Meta.AxisLoc(iLeft) + d.Legend.Margin(iLeft)
                        Case 3, 4, 5
                            d.Legend.Top = d.Meta.AxisLoc(iBottom) - d.Legend.Height - d.Legend.Margin(iBottom)
                    End Select
                End If
                ' This sets the coordinate along the band. Codes 6 and 9 align to the top, 7 and
                ' 10 are centred, and 8 and 11 align to the bottom. Example outside: top 100,
                ' bottom 400, Height 100 gives Top = 100 + 300 - 100 = 300.
                Select Case d.Legend.Position
                    Case 6, 9
                        If d.Legend.Inside = 0 Then
                            d.Legend.Top = d.Meta.AxisLoc(iTop)
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(iTop) + d.Legend.Margin(iTop)
                        End If
                    Case 7
                        span = System.Math.Abs(d.Meta.AxisLoc(iBottom) - d.Meta.AxisLoc(iTop))
                        If span > d.Legend.Height Then
                            d.Legend.Top = d.Meta.AxisLoc(iTop) + (span - d.Legend.Height) / 2
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(iTop)
                        End If
                    Case 10
                        span = System.Math.Abs(d.Meta.AxisLoc(iBottom) - d.Meta.AxisLoc(iTop))
                        If span > d.Legend.Height Then
                            d.Legend.Top = d.Meta.AxisLoc(iTop) + (span - d.Legend.Height) / 2
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(iTop)
                        End If
                    Case 8, 11
                        If d.Legend.Inside = 0 Then
                            span = System.Math.Abs(d.Meta.AxisLoc(iBottom) - d.Meta.AxisLoc(iTop))
                            If span > d.Legend.Height Then
                                d.Legend.Top = d.Meta.AxisLoc(iTop) + (span - d.Legend.Height)
                            Else
                                d.Legend.Top = d.Meta.AxisLoc(iTop)
                            End If
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(iBottom) - d.Legend.Height - d.Legend.Margin(iBottom)
                        End If
                    ' Codes 0 and 3 align left, 1 and 4 are centred, and 2 and 5 align right,
                    ' using the data left and right edges as bounds.
                    Case 0, 3
                        If d.Legend.Inside = 0 Then
                            d.Legend.Left = d.Meta.AxisLoc(iLeft)
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(iLeft) + d.Legend.Margin(iLeft)
                        End If
                    Case 1, 4
                        span = System.Math.Abs(d.Meta.AxisLoc(iLeft) - d.Meta.AxisLoc(iRight))
                        If span > d.Legend.Width Then
                            d.Legend.Left = d.Meta.AxisLoc(iLeft) + (span - d.Legend.Width) / 2
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(iLeft)
                        End If
                    Case 2, 5
                        If d.Legend.Inside = 0 Then
                            span = System.Math.Abs(d.Meta.AxisLoc(iLeft) - d.Meta.AxisLoc(iRight))
                            If span > d.Legend.Width Then
                                d.Legend.Left = d.Meta.AxisLoc(iLeft) + (span - d.Legend.Width)
                            Else
                                d.Legend.Left = d.Meta.AxisLoc(iLeft)
                            End If
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(iRight) - d.Legend.Margin(iRight) - d.Legend.Width
                        End If
                End Select
                ' Placement above used data edges, and these corrections move the legend to the
                ' axis lines. For example, inside code 1 gives Top = AxisLoc(iTop) + Margin(iTop)
                ' - iExtend(iBottom), which equals AxisLineLoc(iTop) + Margin(iTop).
                Select Case d.Legend.Inside
                    Case 1
                        Select Case d.Legend.Position
                            Case 1
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(iBottom)
                            Case 4
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(iTop)
                            Case 10
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(iRight)
                            Case 7
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(iLeft)
                            Case 0  '--------  Top left
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(iLeft)
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(iBottom)
                            Case 2  '------- Top right
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(iBottom)
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(iRight)
                            Case 3  '------- Bottom left
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(iLeft)
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(iTop)
                            Case 5  '------- Bottom right
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(iTop)
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(iRight)
                        End Select
                    ' Outside legends that run along a band are shifted out to the axis lines in
                    ' the same way. For example, codes 0 and 3 end with Left = AxisLineLoc(iLeft).
                    Case 0
                        Select Case d.Legend.Position
                            Case 0, 3
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(iLeft)
                            Case 2, 5
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(iRight)
                            Case 6, 9
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(iBottom)
                            Case 8, 11
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(iTop)
                        End Select
                End Select
            End If
            ' A vertical left label gets a VertPosition from HortAlign: 0 centres it on the data
            ' top, 1 on the data middle, and 2 on the data bottom. Example: top 100, bottom 400
            ' and w 80 with alignment 1 give 250 - 40 = 210.
            lay = d.Axis(leftAxis).Label.LayType
            If d.Axis(leftAxis).Label.Rotation(lay) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(d.Axis(leftAxis).Label, h, w, e)
                Select Case d.Axis(leftAxis).Label.HortAlign(lay)
                    Case 0
                        d.Axis(leftAxis).Label.VertPosition(lay) = d.Meta.AxisLoc(iTop) - w / 2
                    Case 1
                        d.Axis(leftAxis).Label.VertPosition(lay) = (d.Meta.AxisLoc(iTop) + d.Meta.AxisLoc(iBottom)) / 2 - w / 2
                    Case 2
                        d.Axis(leftAxis).Label.VertPosition(lay) = d.Meta.AxisLoc(iBottom) - w / 2
                End Select
            End If

            ' The right vertical label uses the same alignment rule with its own measured width
            ' w2.
            lay = d.Axis(rightAxis).Label.LayType
            If d.Axis(rightAxis).Label.Rotation(lay) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(d.Axis(rightAxis).Label, h2, w2, e)
                Select Case d.Axis(rightAxis).Label.HortAlign(lay)
                    Case 0
                        d.Axis(rightAxis).Label.VertPosition(lay) = d.Meta.AxisLoc(iTop) - w2 / 2
                    Case 1
                        d.Axis(rightAxis).Label.VertPosition(lay) = (d.Meta.AxisLoc(iTop) + d.Meta.AxisLoc(iBottom)) / 2 - w2 / 2
                    Case 2
                        d.Axis(rightAxis).Label.VertPosition(lay) = d.Meta.AxisLoc(iBottom) - w2 / 2
                End Select
            End If


            '#########################################################
            ' CALCULATE EDGES AND EXACT LOCATIONS
            '#########################################################
            d.Meta.RightEdge = rightLoc + d.PlotData.Margin(iRight)
            d.Meta.iPlot(iRight) = rightLoc

            ' The user offsets are applied after every placement rule, so they also move centred
            ' and outside legends. A positive ShiftV moves the legend up and a positive ShiftH
            ' moves it right.
            d.Legend.Top = d.Legend.Top - d.Legend.ShiftV
            d.Legend.Left = d.Legend.Left + d.Legend.ShiftH

            ' This must run last because it needs all four AxisLineLoc values. The left and right
            ' axes use the XAxisIndex intercept and slope, bounded by the two side line positions;
            ' the top and bottom axes use the YAxisIndex pair and the top and bottom line
            ' positions.
            With d.Meta
                .AxisExactLoc(iLeft) = ChartRenderer2.ResolveAxisOffset(d.Axis(leftAxis).CrossesAxis, d.Axis(leftAxis).ScaleOpposite, _
                        d.Axis(leftAxis).LogBaseIdOpposite, .AxisLineLoc(iLeft), .AxisLineLoc(iRight), .Intercept(.XAxisIndex), .Slope(.XAxisIndex))
                .AxisExactLoc(iRight) = ChartRenderer2.ResolveAxisOffset(d.Axis(rightAxis).CrossesAxis, d.Axis(rightAxis).ScaleOpposite, _
                        d.Axis(rightAxis).LogBaseIdOpposite, .AxisLineLoc(iRight), .AxisLineLoc(iLeft), .Intercept(.XAxisIndex), .Slope(.XAxisIndex))
                .AxisExactLoc(iTop) = ChartRenderer2.ResolveAxisOffset(d.Axis(topAxis).CrossesAxis, d.Axis(topAxis).ScaleOpposite, _
                        d.Axis(topAxis).LogBaseIdOpposite, .AxisLineLoc(iTop), .AxisLineLoc(iBottom), .Intercept(.YAxisIndex), .Slope(.YAxisIndex))
                .AxisExactLoc(iBottom) = ChartRenderer2.ResolveAxisOffset(d.Axis(bottomAxis).CrossesAxis, d.Axis(bottomAxis).ScaleOpposite, _
                        d.Axis(bottomAxis).LogBaseIdOpposite, .AxisLineLoc(iBottom), .AxisLineLoc(iTop), .Intercept(.YAxisIndex), .Slope(.YAxisIndex))
            End With
        End Sub

        ''' <summary>
        ''' Numbers the object kinds found in d.Order, writing a 1-based rank into d.ObjOrder
        ''' indexed by kind code and the count into d.NumObjects.
        ''' </summary>
        Public Sub AssignObjectOrder(ByRef d As ForestPlotStructure)

            Dim j, k, m0 As Integer
            Dim m(), m2() As Integer

            ' ReDim without Preserve clears ObjOrder to zeros, so unmatched kinds read 0. Any
            ' Order value used as an index must not exceed NumOrder.
            d.NumObjects = 0
            ReDim d.ObjOrder(d.NumOrder)
            ReDim m(5)
            ReDim m2(5)

            ' m holds per-slot "still looking" flags and m2 the kind code for each slot. Only slot
            ' 3 is active, with code 11, and slot 0 is never read because j starts at 1.
            m(0) = 0
            m(1) = 0
            m(2) = 0
            m(3) = 1
            m(4) = 0
            m(5) = 0
            m2(0) = 0
            m2(1) = 0
            m2(2) = 0
            m2(3) = 11
            m2(4) = 0
            m2(5) = 0

            ' The outer pass repeats the scan five times, but a matched slot's flag is cleared, so
            ' each slot is counted at most once even if its code appears in Order more than once.
            For m0 = 1 To 5
                For k = 0 To d.NumOrder
                    j = 1
                    ' Setting j to 5 on a match makes the following increment reach 6 and end the
                    ' scan for this k.
                    While j <= 5
                        If m(j) Then
                            If d.Order(k) = m2(j) Then
                                d.NumObjects = d.NumObjects + 1
                                ' Example: if Order contains 11, ObjOrder(11) becomes 1 and
                                ' NumObjects becomes 1; otherwise NumObjects stays 0.
                                d.ObjOrder(d.Order(k)) = d.NumObjects
                                m(j) = 0
                                j = 5
                            End If
                        End If
                        j = j + 1
                    End While
                Next k
            Next m0

        End Sub

    End Module
End Namespace
