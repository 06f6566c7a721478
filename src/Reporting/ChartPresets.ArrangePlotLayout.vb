' Computes the pixel layout of a chart by walking inward from each page margin and stacking every
' element that sits outside the data region, writing the results into plot.Meta, plot.Legend and
' the axis labels. The top edge is built first and the bottom edge is then placed DataHeight below
' it, working outward; the left edge is built the same way and the right edge is placed DataWidth
' beyond it. The legend is positioned only after all four AxisLoc values exist, because its
' centering and inside placement read them. The final axis crossing points read Meta.Intercept and
' Meta.Slope through XAxisIndex and YAxisIndex, which InitializeMetaData sizes and sets.
Namespace Reporting
Partial Module ChartPresets

    ''' <summary>
    ''' Indices follow one convention throughout: 0 is left, 1 is right, 2 is top and 3 is bottom,
    ''' for AxisLoc, AxisLineLoc, PD.Margin and Axis. AxisLoc ends as the data-region edge,
    ''' AxisLineLoc as the drawn axis line, and iPlot as the outer edge of laid-out content before
    ''' the page margin.
    ''' </summary>
    Private Sub ArrangePlotLayout(ByRef plot As QCPlotType, ByRef gfx As Graphics)

        ' angle, spanHeight and spanWidth are reused scratch values for each side and each legend
        ' case, and are not carried between sections.
        Dim majorTick, minorTick, bottomLoc, rightLoc, layType, angle, spanHeight, spanWidth As Integer
        ' Filled by MeasureTextLineRounded only when an axis label uses rotation value 3, and read
        ' straight after the call.
        Dim leftLabelWidth, leftLabelHeight, rightLabelWidth, rightLabelHeight As Integer
        Dim leftTextWidth, leftTextHeight, rightTextWidth, rightTextHeight As Integer

        'AxisLoc: pixel location of at axis

        '
        'Top
        '
        plot.Meta.iAxisActive(2) = plot.Axis(2).Line.Active
        ' Line activity flags for all four sides are copied into Meta before any layout, whatever
        ' else is active.
        plot.Meta.iAxisActive(3) = plot.Axis(3).Line.Active
        plot.Meta.iAxisActive(0) = plot.Axis(0).Line.Active
        plot.Meta.iAxisActive(1) = plot.Axis(1).Line.Active

        'Title1,2
        plot.Meta.iPlot(2) = plot.PD.Margin(2)
        ' The top section runs outward to inward: margin, titles, outside legend, axis label,
        ' reference labels, ticks, half the axis line, grid extension. Each step advances the same
        ' running location AxisLoc(2).
        plot.Meta.AxisLoc(2) = plot.PD.Margin(2) 'Axis location top
        ' The running location is passed together with the Meta slot that receives this text's
        ' position.
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.Title1(2), gfx, plot.Labs.Title1(2))
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.Title2(2), gfx, plot.Labs.Title2(2))

        'legend at Top
        If plot.Legend.ShowLegend <> 0 And plot.Legend.Inside = 0 Then
            ' Only the top and top-corner positions reserve space here, and only for a legend
            ' shown outside the data region (Inside = 0).
            Select Case plot.Legend.Position
                Case ZENDEZO.Enums._LegendPosition.TopLeft, ZENDEZO.Enums._LegendPosition.TopCenter, ZENDEZO.Enums._LegendPosition.TopRight, ZENDEZO.Enums._LegendPosition.TopLeftCorner, ZENDEZO.Enums._LegendPosition.TopRightCorner 'legend at the Top
                    ' Legend.Margin(2) is the gap before the legend and Margin(3) the gap after
                    ' it, so the legend's own height is bracketed by both.
                    plot.Meta.AxisLoc(2) += plot.Legend.Margin(2)
                    plot.Legend.Top = plot.Meta.AxisLoc(2)
                    plot.Meta.AxisLoc(2) += (plot.Legend.Height + plot.Legend.Margin(3))
            End Select
        End If

        'Reference labels
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.AxisLabelLoc(2), gfx, plot.Axis(2).Label)
        With plot.Axis(2).Ref
            If .Active <> 0 Then
                ' An unrotated reference label adds its height directly. Any other rotation adds
                ' the vertical extent of the tilted text.
                If .Label.Rotation(.Label.LayType) = 0 Then
                    plot.Meta.AxisLoc(2) += .LabHeight
                Else
                    ' For example, a rotation of 30 or -30 gives angle 60, so the added height is
                    ' LabWidth*Cosine(60) + (LabHeight/2)*Sine(60).
                    angle = 90 - System.Math.Abs(.Label.Rotation(.Label.LayType))
                    plot.Meta.AxisLoc(2) += (.LabWidth * GeometryMath.Cosine(angle) + (.LabHeight / 2) * GeometryMath.Sine(angle))
                End If
                ' Margins are added whenever reference labels are active, whichever rotation
                ' branch was taken.
                plot.Meta.AxisLoc(2) += (.Label.MarginAbove(.Label.LayType) + .Label.MarginBelow(.Label.LayType))
            End If
        End With

        'tick marks
        majorTick = GeometryMath.GetTickLength(plot.Axis(2).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(2).TickMinor)
        ' DataTickLength is cleared to zero before it is passed with the major and minor tick
        ' lengths, so no value from an earlier layout pass reaches the sum.
        plot.Axis(2).DataTickLength = 0
        ' Adds the tick extent to the running location.
        plot.Meta.AxisLoc(2) += SpecialFunctions.Add(majorTick, minorTick, plot.Axis(2).DataTickLength)

        'axis line width
        If plot.Axis(2).Line.Active <> 0 Then plot.Meta.AxisLoc(2) += plot.Axis(2).Line.Group(0).Style.Width / 2

        'Axis line location
        plot.Meta.AxisLineLoc(2) = plot.Meta.AxisLoc(2)

        '
        'extend in for grid lines
        '
        plot.Meta.AxisLoc(2) += plot.Meta.iExtend(3)

        'legend at Top
        layType = plot.Legend.Label.LayType
        ' LegendTop starts at the data-region top, after the grid extension, plus the legend
        ' label's margins and a spacing derived from its font size.
        plot.Meta.LegendTop = plot.Meta.AxisLoc(2) + plot.Legend.Label.MarginAbove(layType) + plot.Legend.Label.MarginBelow(layType)
        plot.Meta.LegendTop += (AxisScaling.GetSpacingFactor(plot.Legend.Label.Font.Size))

        '//=========================================================================================================================
        '//
        '// BOTTOM INSIDE
        '//
        '//=========================================================================================================================

        'location of axis 3
        plot.Meta.AxisLoc(3) = plot.Meta.AxisLoc(2) + plot.PD.DataHeight
        ' The bottom is built in mirror order, moving outward from the data edge: extension, axis
        ' line, ticks, reference labels, axis label, legend, titles.
        bottomLoc = plot.Meta.AxisLoc(3)
        'extend in for grid lines
        bottomLoc += plot.Meta.iExtend(2)
        ' As on the top, the axis line sits iExtend outside the data edge. On the top it is
        ' recorded before the extension is added, here after.
        plot.Meta.AxisLineLoc(3) = bottomLoc

        'axis line width
        If plot.Axis(3).Line.Active <> 0 Then bottomLoc += plot.Axis(3).Line.Group(0).Style.Width / 2

        'tick marks
        majorTick = GeometryMath.GetTickLength(plot.Axis(3).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(3).TickMinor)
        plot.Axis(3).DataTickLength = 0
        ' Reference labels below come after the ticks because this section walks outward, the
        ' reverse of the top section.
        bottomLoc += SpecialFunctions.Add(majorTick, minorTick, plot.Axis(3).DataTickLength)

        'reference labels
        With plot.Axis(3).Ref
            If .Active <> 0 Then
                If .Label.Rotation(.Label.LayType) = 0 Then
                    bottomLoc += .LabHeight
                Else
                    angle = 90 - System.Math.Abs(.Label.Rotation(.Label.LayType))
                    ' Same tilted-text extent as the top reference labels: the angle is measured
                    ' from 90 minus the absolute rotation.
                    bottomLoc += (.LabWidth * GeometryMath.Cosine(angle) + ((.LabHeight / 2) * GeometryMath.Sine(angle)))
                End If
                bottomLoc += (.Label.MarginAbove(.Label.LayType) + .Label.MarginBelow(.Label.LayType))
            End If
        End With

        '
        '/// BOTTOM INSIDE
        '
        PlotFormFactory.LayoutTextLine(bottomLoc, plot.Meta.AxisLabelLoc(3), gfx, plot.Axis(3).Label)

        'Legend at Bottom
        If plot.Legend.ShowLegend <> 0 And plot.Legend.Inside = 0 Then
            ' Only bottom and bottom-corner positions reserve space below the axis label. Corner
            ' positions also reserve space on the left or right further down.
            Select Case plot.Legend.Position
                Case ZENDEZO.Enums._LegendPosition.BottomLeft, ZENDEZO.Enums._LegendPosition.BottomCenter, ZENDEZO.Enums._LegendPosition.BottomRight, ZENDEZO.Enums._LegendPosition.BottomLeftCorner, ZENDEZO.Enums._LegendPosition.BottomRightCorner 'legend at the bottom
                    bottomLoc += plot.Legend.Margin(2)
                    plot.Legend.Top = bottomLoc
                    bottomLoc += (plot.Legend.Height + plot.Legend.Margin(3))
            End Select
        End If

        'Calculate the Y location of titles
        PlotFormFactory.LayoutTextLine(bottomLoc, plot.Meta.Title1(3), gfx, plot.Labs.Title1(3))
        PlotFormFactory.LayoutTextLine(bottomLoc, plot.Meta.Title2(3), gfx, plot.Labs.Title2(3))

        ' iPlot(3) marks the outer end of bottom content. Meta.Bottom adds the bottom page margin
        ' to give the full plot height.
        plot.Meta.iPlot(3) = bottomLoc
        plot.Meta.Bottom = bottomLoc + plot.PD.Margin(3)

        '//=========================================================================================================================
        '//
        '// LEFT
        '//
        '//=========================================================================================================================
        'Title1,2
        plot.Meta.AxisLoc(0) = plot.PD.Margin(0)
        ' The left section mirrors the top: it starts at the left page margin and advances
        ' AxisLoc(0) inward.
        plot.Meta.iPlot(0) = plot.Meta.AxisLoc(0)

        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.Title1(0), gfx, plot.Labs.Title1(0))
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.Title2(0), gfx, plot.Labs.Title2(0))

        'legend at Left
        If plot.Legend.ShowLegend <> 0 And plot.Legend.Inside = 0 Then
            Select Case plot.Legend.Position
                ' TopLeftCorner and BottomLeftCorner reserve width here as well as height in the
                ' top or bottom section, so a corner legend takes space on two sides.
                Case ZENDEZO.Enums._LegendPosition.LeftTop, ZENDEZO.Enums._LegendPosition.LeftCenter, ZENDEZO.Enums._LegendPosition.LeftBottom, ZENDEZO.Enums._LegendPosition.TopLeftCorner, ZENDEZO.Enums._LegendPosition.BottomLeftCorner 'legend at the left
                    ' Legend.Margin(0) and Margin(1) bracket the legend width, in the same way as
                    ' Margin(2) and Margin(3) bracket its height.
                    plot.Meta.AxisLoc(0) += plot.Legend.Margin(0)
                    plot.Legend.Left = plot.Meta.AxisLoc(0)
                    plot.Meta.AxisLoc(0) += (plot.Legend.Width + plot.Legend.Margin(1))
            End Select
        End If

        'location of axis 0

        With plot.Axis(0)
            ' The axis label is laid out only when it has text and is active. Otherwise no width
            ' is reserved for it.
            If (Len(.Label.Text) > 0 And .Label.Active) <> 0 Then
                layType = .Label.LayType
                ' With rotation value 3 the label is measured and its width is reserved
                ' horizontally, with AxisLabelLoc(0) set after the leading margin. Any other
                ' rotation goes through LayoutTextLine.
                If .Label.Rotation(layType) = 3 Then
                    ChartRenderer2.MeasureTextLineRounded(.Label, leftLabelWidth, leftLabelHeight, gfx)
                    plot.Meta.AxisLoc(0) += .Label.MarginAbove(layType)
                    plot.Meta.AxisLabelLoc(0) = plot.Meta.AxisLoc(0)
                    plot.Meta.AxisLoc(0) += (leftLabelWidth + .Label.MarginBelow(layType))
                Else
                    PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.AxisLabelLoc(0), gfx, .Label)
                End If
            End If
        End With

        'reference labels
        With plot.Axis(0).Ref
            If .Active <> 0 Then
                layType = .Label.LayType
                ' On a vertical axis, ±90 rotated labels take their height as horizontal extent
                ' and unrotated labels take their width.
                If .Label.Rotation(layType) = 90 Then
                    plot.Meta.AxisLoc(0) += .LabHeight
                ElseIf .Label.Rotation(layType) = -90 Then
                    plot.Meta.AxisLoc(0) += .LabHeight
                ElseIf .Label.Rotation(layType) = 0 Then
                    plot.Meta.AxisLoc(0) += .LabWidth
                Else
                    ' Unlike the top and bottom, the angle here is the absolute rotation itself,
                    ' because the horizontal extent is wanted. A rotation of 45 adds
                    ' LabWidth*Cosine(45) + (LabHeight/2)*Sine(45).
                    angle = System.Math.Abs(.Label.Rotation(layType))
                    plot.Meta.AxisLoc(0) += (.LabWidth * GeometryMath.Cosine(angle) + ((.LabHeight / 2) * GeometryMath.Sine(angle)))
                End If
                plot.Meta.AxisLoc(0) += (.Label.MarginAbove(layType) + .Label.MarginBelow(layType))
            End If
        End With

        'tick marks
        majorTick = GeometryMath.GetTickLength(plot.Axis(0).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(0).TickMinor)
        plot.Axis(0).DataTickLength = 0
        ' Ticks, then half the line width, then the line location, then the grid extension: the
        ' same order as the top section, so AxisLineLoc(0) sits iExtend(0) outside the data edge.
        plot.Meta.AxisLoc(0) += SpecialFunctions.Add(majorTick, minorTick, plot.Axis(0).DataTickLength)

        'axis line width
        If plot.Axis(0).Line.Active <> 0 Then plot.Meta.AxisLoc(0) += plot.Axis(0).Line.Group(0).Style.Width / 2

        'Axis line location
        plot.Meta.AxisLineLoc(0) = plot.Meta.AxisLoc(0)

        '
        'extend in for grid lines
        '
        plot.Meta.AxisLoc(0) += plot.Meta.iExtend(0)

        '//=========================================================================================================================
        '//
        '// RIGHT
        '//
        '//=========================================================================================================================
        'location of axis 1
        plot.Meta.AxisLoc(1) = plot.Meta.AxisLoc(0) + plot.PD.DataWidth
        ' The right edge is fixed by the data width from the left data edge, so AxisLoc(0) must be
        ' final before this line.
        rightLoc = plot.Meta.AxisLoc(1)
        'extend in for grid lines
        rightLoc += plot.Meta.iExtend(1)
        ' The right axis line sits iExtend(1) beyond the data edge, matching the bottom-side
        ' pattern.
        plot.Meta.AxisLineLoc(1) = rightLoc

        'tick marks
        majorTick = GeometryMath.GetTickLength(plot.Axis(1).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(1).TickMinor)
        plot.Axis(1).DataTickLength = 0
        ' From here the right side walks outward: ticks, line width, reference labels, axis label,
        ' line value labels, legend, titles.
        rightLoc += SpecialFunctions.Add(majorTick, minorTick, plot.Axis(1).DataTickLength)

        'axis line width
        If plot.Axis(1).Line.Active <> 0 Then rightLoc += plot.Axis(1).Line.Group(0).Style.Width / 2

        'extra width (reference labels)
        With plot.Axis(1).Ref
            If .Active <> 0 Then
                layType = .Label.LayType
                ' Same rotation rules as the left reference labels: ±90 uses height, 0 uses width,
                ' and any other angle uses the tilted extent with the absolute rotation.
                If .Label.Rotation(layType) = 90 Then
                    rightLoc += .LabHeight
                ElseIf .Label.Rotation(layType) = -90 Then
                    rightLoc += .LabHeight
                ElseIf .Label.Rotation(layType) = 0 Then
                    rightLoc += .LabWidth
                Else
                    angle = System.Math.Abs(.Label.Rotation(layType))
                    rightLoc += (.LabWidth * GeometryMath.Cosine(angle) + ((.LabHeight / 2) * GeometryMath.Sine(angle)))
                End If
                rightLoc += (.Label.MarginAbove(layType) + .Label.MarginBelow(layType))
            End If
        End With

        'axis label
        With plot.Axis(1)
            If (Len(.Label.Text) > 0 And .Label.Active) <> 0 Then
                'axis label
                layType = .Label.LayType
                ' Rotation value 3 reserves the measured label width after MarginAbove and records
                ' AxisLabelLoc(1) at the start of that width, as on the left.
                If .Label.Rotation(layType) = 3 Then
                    ChartRenderer2.MeasureTextLineRounded(.Label, rightLabelWidth, rightLabelHeight, gfx)
                    rightLoc += .Label.MarginAbove(layType)
                    plot.Meta.AxisLabelLoc(1) = rightLoc
                    rightLoc += (rightLabelWidth + .Label.MarginBelow(layType))
                Else
                    PlotFormFactory.LayoutTextLine(rightLoc, plot.Meta.AxisLabelLoc(1), gfx, .Label)
                End If
            End If
        End With

        'Line Value Labels
        With plot.LineValLabs
            ' A column for line value labels is reserved only when they are active and
            ' MaxTextWidth is positive. Its margins come from the first RefVals entry, so that
            ' entry must exist whenever this branch runs.
            If (.Active And CInt(.MaxTextWidth > 0)) <> 0 Then
                rightLoc += .RefVals(0).RefValTxt.MarginAbove(.RefVals(0).RefValTxt.LayType)
                ' LabelsLoc records where the column starts, before its width and trailing margin
                ' are added.
                .LabelsLoc = rightLoc
                rightLoc += .MaxTextWidth
                rightLoc += .RefVals(0).RefValTxt.MarginBelow(.RefVals(0).RefValTxt.LayType)
            End If
        End With

        'legend at Right
        If plot.Legend.ShowLegend <> 0 And plot.Legend.Inside = 0 Then
            Select Case plot.Legend.Position
                ' Corner positions on the right reserve width here as well as height in the top or
                ' bottom section.
                Case ZENDEZO.Enums._LegendPosition.RightTop, ZENDEZO.Enums._LegendPosition.RightCenter, ZENDEZO.Enums._LegendPosition.RightBottom, ZENDEZO.Enums._LegendPosition.TopRightCorner, ZENDEZO.Enums._LegendPosition.BottomRightCorner 'legend at the right
                    rightLoc += plot.Legend.Margin(0)
                    plot.Legend.Left = rightLoc
                    rightLoc += (plot.Legend.Width + plot.Legend.Margin(1))
            End Select
        End If

        'axis titles
        PlotFormFactory.LayoutTextLine(rightLoc, plot.Meta.Title1(1), gfx, plot.Labs.Title1(1))
        PlotFormFactory.LayoutTextLine(rightLoc, plot.Meta.Title2(1), gfx, plot.Labs.Title2(1))

        '//=========================================================================================================================
        '//
        '// LEGEND
        '//
        '//=========================================================================================================================
        'legend centered on the data region
        If (plot.Legend.ShowLegend <> 0 And plot.Legend.Position = 12) Then
            ' Position 12 centers the legend on the data region in both directions, whether Inside
            ' is 0 or 1. For example, with AxisLoc(2)=60, AxisLoc(3)=360 and a legend height of
            ' 100, Top = 60 + (300-100)/2 = 160.
            spanHeight = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))
            'note: legend is position in Plot coordinates when data region becomes 0
            If spanHeight > plot.Legend.Height Then
                plot.Legend.Top = CInt(plot.Meta.AxisLoc(2) + ((spanHeight - plot.Legend.Height) / 2))
            Else
                ' When the data region is no taller than the legend, the legend is pinned to the
                ' data top and not centered into negative space.
                plot.Legend.Top = plot.Meta.AxisLoc(2)
            End If
            spanWidth = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))
            If spanWidth > plot.Legend.Width Then
                plot.Legend.Left = CInt(plot.Meta.AxisLoc(0) + ((spanWidth - plot.Legend.Width) / 2))
            Else
                plot.Legend.Left = plot.Meta.AxisLoc(0)
            End If
        End If

        ' The blocks below run in sequence, and later blocks overwrite coordinates set by earlier
        ' ones. Outside legends already have their reserved-side coordinate from the edge
        ' sections. These blocks set the other coordinate and adjust for grid extensions.
        If plot.Legend.ShowLegend <> 0 Then

            ' An inside legend is snapped against the inner side of the data edge it belongs to,
            ' offset by its margin on that side.
            If plot.Legend.Inside = 1 Then
                Select Case plot.Legend.Position
                    Case ZENDEZO.Enums._LegendPosition.RightTop, ZENDEZO.Enums._LegendPosition.RightCenter, ZENDEZO.Enums._LegendPosition.RightBottom
                        plot.Legend.Left = plot.Meta.AxisLoc(1) - plot.Legend.Width - plot.Legend.Margin(1)
                    Case ZENDEZO.Enums._LegendPosition.TopLeft, ZENDEZO.Enums._LegendPosition.TopCenter, ZENDEZO.Enums._LegendPosition.TopRight
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    Case ZENDEZO.Enums._LegendPosition.LeftTop, ZENDEZO.Enums._LegendPosition.LeftCenter, ZENDEZO.Enums._LegendPosition.LeftBottom
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    Case ZENDEZO.Enums._LegendPosition.BottomLeft, ZENDEZO.Enums._LegendPosition.BottomCenter, ZENDEZO.Enums._LegendPosition.BottomRight
                        plot.Legend.Top = plot.Meta.AxisLoc(3) - plot.Legend.Height - plot.Legend.Margin(3)
                End Select
            End If

            ' This sets the coordinate along the edge. For left/right positions it sets Top, and
            ' for top/bottom positions it sets Left, aligned to the start, center or end of the
            ' data span.
            Select Case plot.Legend.Position
                Case ZENDEZO.Enums._LegendPosition.LeftTop, ZENDEZO.Enums._LegendPosition.RightTop
                    If plot.Legend.Inside = 0 Then
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    End If
                Case ZENDEZO.Enums._LegendPosition.LeftCenter
                    spanHeight = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))
                    'note: legend is position in Plot coordinates when data region becomes 0
                    If spanHeight > plot.Legend.Height Then
                        plot.Legend.Top = CInt(plot.Meta.AxisLoc(2) + ((spanHeight - plot.Legend.Height) / 2))
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    End If
                Case ZENDEZO.Enums._LegendPosition.RightCenter
                    spanHeight = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))
                    'note: legend is position in Plot coordinates when data region becomes 0
                    If spanHeight > plot.Legend.Height Then
                        plot.Legend.Top = CInt(plot.Meta.AxisLoc(2) + ((spanHeight - plot.Legend.Height) / 2))
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    End If
                Case ZENDEZO.Enums._LegendPosition.LeftBottom, ZENDEZO.Enums._LegendPosition.RightBottom
                    If plot.Legend.Inside = 0 Then
                        spanHeight = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))
                        If spanHeight > plot.Legend.Height Then
                            ' For an outside bottom-aligned legend, Top is the data bottom minus
                            ' the legend height. If the span is too small, it falls back to the
                            ' data top.
                            plot.Legend.Top = plot.Meta.AxisLoc(2) + (spanHeight - plot.Legend.Height)
                        Else
                            plot.Legend.Top = plot.Meta.AxisLoc(2)
                        End If
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(3) - plot.Legend.Height - plot.Legend.Margin(3)
                    End If
                Case ZENDEZO.Enums._LegendPosition.TopLeft, ZENDEZO.Enums._LegendPosition.BottomLeft
                    If plot.Legend.Inside = 0 Then
                        plot.Legend.Left = plot.Meta.AxisLoc(0)
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    End If
                Case ZENDEZO.Enums._LegendPosition.TopCenter, ZENDEZO.Enums._LegendPosition.BottomCenter
                    spanWidth = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))
                    'note: legend is position in Plot coordinates when data region becomes 0
                    If spanWidth > plot.Legend.Width Then
                        plot.Legend.Left = CInt(plot.Meta.AxisLoc(0) + ((spanWidth - plot.Legend.Width) / 2))
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(0)
                    End If
                Case ZENDEZO.Enums._LegendPosition.TopRight, ZENDEZO.Enums._LegendPosition.BottomRight
                    If plot.Legend.Inside = 0 Then
                        spanWidth = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))
                        If spanWidth > plot.Legend.Width Then
                            ' For example, with AxisLoc(0)=80, AxisLoc(1)=480 and Width=120, Left
                            ' = 80 + (400-120) = 360, so the legend's right side meets the data's
                            ' right edge.
                            plot.Legend.Left = plot.Meta.AxisLoc(0) + (spanWidth - plot.Legend.Width)
                        Else
                            plot.Legend.Left = plot.Meta.AxisLoc(0)
                        End If
                    Else
                        ' An inside right-aligned legend keeps Margin(1) clear of the data's right
                        ' edge.
                        plot.Legend.Left = plot.Meta.AxisLoc(1) - plot.Legend.Margin(1) - plot.Legend.Width
                    End If
            End Select

            ' Data-edge values include the grid extensions, so these shifts move the legend back
            ' out by iExtend. For example, an inside TopCenter legend ends at Top = AxisLoc(2) +
            ' Margin(2) - iExtend(3), which equals AxisLineLoc(2) + Margin(2).
            Select Case plot.Legend.Inside
                Case 1
                    Select Case plot.Legend.Position
                        Case ZENDEZO.Enums._LegendPosition.TopCenter
                            plot.Legend.Top -= plot.Meta.iExtend(3)
                        Case ZENDEZO.Enums._LegendPosition.BottomCenter
                            plot.Legend.Top += plot.Meta.iExtend(2)
                        Case ZENDEZO.Enums._LegendPosition.RightCenter
                            plot.Legend.Left += plot.Meta.iExtend(1)
                        Case ZENDEZO.Enums._LegendPosition.LeftCenter
                            plot.Legend.Left -= plot.Meta.iExtend(0)
                        Case ZENDEZO.Enums._LegendPosition.TopLeft
                            plot.Legend.Left -= plot.Meta.iExtend(0)
                            plot.Legend.Top -= plot.Meta.iExtend(3)
                        Case ZENDEZO.Enums._LegendPosition.TopRight
                            plot.Legend.Top -= plot.Meta.iExtend(3)
                            plot.Legend.Left += plot.Meta.iExtend(1)
                        Case ZENDEZO.Enums._LegendPosition.BottomLeft
                            plot.Legend.Left -= plot.Meta.iExtend(0)
                            plot.Legend.Top += plot.Meta.iExtend(2)
                        Case ZENDEZO.Enums._LegendPosition.BottomRight
                            plot.Legend.Top += plot.Meta.iExtend(2)
                            plot.Legend.Left += plot.Meta.iExtend(1)
                    End Select
                ' For outside legends only the along-edge coordinate is corrected. A TopRight
                ' legend's Left becomes AxisLoc(1) - Width + iExtend(1), so its right side lines
                ' up with the right axis line, not with the data edge.
                Case 0
                    Select Case plot.Legend.Position
                        Case ZENDEZO.Enums._LegendPosition.TopLeft, ZENDEZO.Enums._LegendPosition.BottomLeft
                            plot.Legend.Left -= plot.Meta.iExtend(0)
                        Case ZENDEZO.Enums._LegendPosition.TopRight, ZENDEZO.Enums._LegendPosition.BottomRight
                            plot.Legend.Left += plot.Meta.iExtend(1)
                        Case ZENDEZO.Enums._LegendPosition.LeftTop, ZENDEZO.Enums._LegendPosition.RightTop
                            plot.Legend.Top -= plot.Meta.iExtend(3)
                        Case ZENDEZO.Enums._LegendPosition.LeftBottom, ZENDEZO.Enums._LegendPosition.RightBottom
                            plot.Legend.Top += plot.Meta.iExtend(2)
                    End Select
            End Select

        End If

        '
        '// LEFT and RIGHT text orientations
        '
        With plot.Axis(0)
            ' Rotation value 3 labels on the left and right axes get a vertical position from
            ' HortAlign. 0 centers the text on the top data edge, 1 on the midpoint, and 2 on the
            ' bottom data edge. For example, with top 50, bottom 350 and height 20, case 1 gives
            ' 200 - 10 = 190.
            layType = .Label.LayType
            If .Label.Rotation(layType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(.Label, leftTextWidth, leftTextHeight, gfx)
                ' HortAlign values other than 0, 1 and 2 leave VertPosition unchanged.
                Select Case .Label.HortAlign(layType)
                    Case 0
                        .Label.VertPosition(layType) = CInt(plot.Meta.AxisLoc(2) - (leftTextHeight / 2))
                    Case 1
                        .Label.VertPosition(layType) = CInt(((plot.Meta.AxisLoc(2) + plot.Meta.AxisLoc(3)) / 2) - (leftTextHeight / 2))
                    Case 2
                        .Label.VertPosition(layType) = CInt(plot.Meta.AxisLoc(3) - (leftTextHeight / 2))
                End Select
            End If
        End With
        With plot.Axis(1)
            layType = .Label.LayType
            If .Label.Rotation(layType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(.Label, rightTextWidth, rightTextHeight, gfx)
                Select Case .Label.HortAlign(layType)
                    Case 0
                        .Label.VertPosition(layType) = CInt(plot.Meta.AxisLoc(2) - (rightTextHeight / 2))
                    Case 1
                        .Label.VertPosition(layType) = CInt(((plot.Meta.AxisLoc(2) + plot.Meta.AxisLoc(3)) / 2) - (rightTextHeight / 2))
                    Case 2
                        .Label.VertPosition(layType) = CInt(plot.Meta.AxisLoc(3) - (rightTextHeight / 2))
                End Select
            End If
        End With

        'Set Location of Data Including Margin
        plot.Meta.RightEdge = rightLoc + plot.PD.Margin(1)
        ' RightEdge adds the right page margin to the outermost right content, giving the full
        ' plot width. iPlot(1) keeps the edge without the margin.
        plot.Meta.iPlot(1) = rightLoc

        'shift the legend in accordance with the anchored point
        plot.Legend.Top -= plot.Legend.ShiftV
        ' The anchor shifts are applied after all placement, whether or not the legend is shown. A
        ' positive ShiftV moves the legend up and a positive ShiftH moves it right.
        plot.Legend.Left += plot.Legend.ShiftH

        'Exact coordinates for each of the axes
        plot.Meta.AxisExactLoc(0) = ChartRenderer2.ResolveAxisOffset(plot.Axis(0).CrossesAxis, plot.Axis(0).ScaleOpposite, plot.Axis(0).LogBaseIdOpposite, plot.Meta.AxisLineLoc(0), plot.Meta.AxisLineLoc(1), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))
        plot.Meta.AxisExactLoc(1) = ChartRenderer2.ResolveAxisOffset(plot.Axis(1).CrossesAxis, plot.Axis(1).ScaleOpposite, plot.Axis(1).LogBaseIdOpposite, plot.Meta.AxisLineLoc(1), plot.Meta.AxisLineLoc(0), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))
        plot.Meta.AxisExactLoc(2) = ChartRenderer2.ResolveAxisOffset(plot.Axis(2).CrossesAxis, plot.Axis(2).ScaleOpposite, plot.Axis(2).LogBaseIdOpposite, plot.Meta.AxisLineLoc(2), plot.Meta.AxisLineLoc(3), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))
        plot.Meta.AxisExactLoc(3) = ChartRenderer2.ResolveAxisOffset(plot.Axis(3).CrossesAxis, plot.Axis(3).ScaleOpposite, plot.Axis(3).LogBaseIdOpposite, plot.Meta.AxisLineLoc(3), plot.Meta.AxisLineLoc(2), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))

    End Sub

    ''' <summary>
    ''' Resizes the per-axis transform arrays to two entries each (indices 0 and 1) and sets which
    ''' of them serves as X and which as Y. ReDim without Preserve discards earlier values, so any
    ''' slopes or intercepts must be computed after this call.
    ''' </summary>
    Private Sub InitializeMetaData(ByRef meta As LegendStructures.MetaType, ByRef plotData As QCPlotDataType)

        'initialize several arrays
        ReDim meta.Intercept(1), meta.Slope(1), meta.Max(1), meta.Min(1)
        ' LogScale is sized to match, so XIndex and YIndex can index it.
        ReDim plotData.LogScale(1)

        ' Orientation 0 keeps X at index 0 and Y at index 1. Orientation 1 swaps them. Any other
        ' value leaves all four index fields unchanged.
        Select Case plotData.Orientation
            Case 0 'horizontal orientation
                meta.XAxisIndex = 0 : meta.YAxisIndex = 1 : plotData.XIndex = 0 : plotData.YIndex = 1
            Case 1 'vertical left orientation
                meta.XAxisIndex = 1 : meta.YAxisIndex = 0 : plotData.XIndex = 1 : plotData.YIndex = 0
        End Select

    End Sub


End Module
End Namespace
