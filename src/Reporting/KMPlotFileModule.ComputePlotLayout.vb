' Computes the pixel layout of a plot page by stacking margins, titles, legend, axis labels, axis
' reference labels, tick lengths and axis line widths around a data area that is always exactly
' PD.DataWidth by PD.DataHeight. ComputePlotLayout does the vertical direction first and then the
' horizontal one, each time keeping a running position in Meta.AxisLoc or in the locals iy and ix.
' The top and left sides are built from the page margin inward; the bottom and right sides are
' built from the data edge outward. All results are written into the Meta, Legend, AtRiskTable and
' Axis members of the KMPlotType argument. The final ResolveAxisOffset calls read every
' AxisLineLoc entry, so they must stay last.
Namespace Reporting
Partial Module KMPlotFileModule
    ''' <summary>
    ''' The Graphics argument is used only by the text measuring and layout helpers. The vertical
    ''' pass must run before the horizontal one, because the legend centring and the left/right
    ''' label alignment read AxisLoc(2) and AxisLoc(3).
    ''' </summary>
    Private Sub ComputePlotLayout(ByRef d As KMPlotType, ByRef e As Graphics)

        Dim ix, iy As Integer

        ' iy later tracks the bottom side and ix the right side; both also serve as scratch values
        ' in the at-risk table block.
        iy = 0
        ix = 0

        ' Index 0 is the left side, 1 the right, 2 the top and 3 the bottom for Axis, AxisLoc,
        ' AxisLineLoc, Margin, iPlot and the title slots, as the additions below show.
        d.Meta.iAxisActive(2) = d.Axis(2).Line.Active
        d.Meta.iAxisActive(3) = d.Axis(3).Line.Active
        d.Meta.iAxisActive(0) = d.Axis(0).Line.Active
        d.Meta.iAxisActive(1) = d.Axis(1).Line.Active
        d.Meta.iPlot(2) = d.PD.Margin(2)
        d.Meta.AxisLoc(2) = d.PD.Margin(2)
        ' AxisLoc(2) is the running top position here; each title call receives it together with
        ' the Meta slot that records that text's location.
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.Title1(2), e, d.Labs.Title1(2))
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.Title2(2), e, d.Labs.Title2(2))

        Dim ia, m, n, mo, mi, ma As Integer
        Dim pl As Integer
        Dim labW0, labH0, labW1, labH1, vertW0, vertH0, vertW1, vertH1 As Integer
        ' Only outside legends take space from the page. Codes 0, 1, 2 and the corner codes 13 and
        ' 14 sit above the data. For example, with AxisLoc(2)=20, Margin(2)=5, Height=60 and
        ' Margin(3)=5, Top becomes 25 and AxisLoc(2) becomes 90.
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            'legend above data
            Select Case d.Legend.Position
                Case 0, 1, 2, 13, 14
                    d.Meta.AxisLoc(2) += d.Legend.Margin(2)
                    d.Legend.Top = d.Meta.AxisLoc(2)
                    d.Meta.AxisLoc(2) += d.Legend.Height + d.Legend.Margin(3)
            End Select
        End If

        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.AxisLabelLoc(2), e, d.Axis(2).Label)

        'Calculate Location of Axis Reference Label
        With d.Axis(2)

            If .Ref.Active Then
                ' An unrotated reference label above the axis needs only its height. A rotated one
                ' needs the vertical extent of its tilted box, measured from 90 minus the absolute
                ' rotation.
                If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
                    d.Meta.AxisLoc(2) += .Ref.LabHeight
                Else
                    ' For example, a rotation of 30 or -30 gives mo=60, so the depth added is
                    ' LabWidth*Cosine(60) + LabHeight/2*Sine(60).
                    mo = 90 - Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    d.Meta.AxisLoc(2) += .Ref.LabWidth * GeometryMath.Cosine(mo) +
                  .Ref.LabHeight / 2 * GeometryMath.Sine(mo)
                End If
                d.Meta.AxisLoc(2) += .Ref.Label.MarginAbove(.Ref.Label.LayType) +
                                     .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If

        End With
        'Calculate ends of axis
        mi = GeometryMath.GetTickLength(d.Axis(2).TickMajor)
        ma = GeometryMath.GetTickLength(d.Axis(2).TickMinor)
        ' DataTickLength is cleared before it is passed with the major and minor tick lengths to
        ' SpecialFunctions.Add, whose result is the tick space added to the running position.
        d.Axis(2).DataTickLength = 0
        d.Meta.AxisLoc(2) += SpecialFunctions.Add(mi, ma, d.Axis(2).DataTickLength)

        'Include line offset in required margin
        '-----------------
        If d.Axis(2).Line.Active Then
            ' The line is centred on its position, so only half its width falls on the margin
            ' side.
            d.Meta.AxisLoc(2) += d.Axis(2).Line.Group(0).Style.Width / 2
        End If
        ' The top axis line sits here, outside the iExtend(3) gap that separates it from the data.
        d.Meta.AxisLineLoc(2) = d.Meta.AxisLoc(2)


        'Set Data Area Bounds
        '-----------------
        d.Meta.AxisLoc(2) += d.Meta.iExtend(3)

        ' AxisLoc(2) is now the top edge of the data area. LegendTop is placed below it by the
        ' legend label margins plus a spacing factor derived from the legend font size.
        pl = d.Legend.Label.LayType
        d.Meta.LegendTop = d.Meta.AxisLoc(2) + d.Legend.Label.MarginAbove(pl) + d.Legend.Label.MarginBelow(pl)
        d.Meta.LegendTop += AxisScaling.GetSpacingFactor(d.Legend.Label.Font.Size)

        ' The bottom data edge is fixed by the configured data height, whatever space the
        ' decorations took.
        d.Meta.AxisLoc(3) = d.Meta.AxisLoc(2) + d.PD.DataHeight

        iy = d.Meta.AxisLoc(3)
        'axis distance from (in) data
        iy += d.Meta.iExtend(2)
        ' Mirroring the top side, the bottom axis line is iExtend(2) below the data, and the
        ' decorations then stack outward in reverse order: line, ticks, reference label, axis
        ' label, legend, table, titles.
        d.Meta.AxisLineLoc(3) = iy

        If d.Axis(3).Line.Active Then
            iy += d.Axis(3).Line.Group(0).Style.Width / 2
        End If

        mi = GeometryMath.GetTickLength(d.Axis(3).TickMajor)
        ma = GeometryMath.GetTickLength(d.Axis(3).TickMinor)
        d.Axis(3).DataTickLength = 0

        ' Tick space comes after the half line width on this side, the reverse of the top side's
        ' order.
        iy += SpecialFunctions.Add(mi, ma, d.Axis(3).DataTickLength)

        With d.Axis(3)
            If .Ref.Active Then
                If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
                    iy += .Ref.LabHeight
                Else
                    m = 90 - Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    iy += .Ref.LabWidth * GeometryMath.Cosine(m) +
                  .Ref.LabHeight / 2 * GeometryMath.Sine(m)
                End If
                iy += .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If
        End With

        ' The bottom axis label follows the reference label, so it clears both the ticks and the
        ' reference text.
        PlotFormFactory.LayoutTextLine(iy, d.Meta.AxisLabelLoc(3), e, d.Axis(3).Label)

        'Legend below
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            ' Codes 3, 4, 5 and the corner codes 15 and 16 put an outside legend below the data.
            Select Case d.Legend.Position
                Case 3, 4, 5, 15, 16
                    iy += d.Legend.Margin(2)
                    d.Legend.Top = iy
                    iy += d.Legend.Height + d.Legend.Margin(3)
            End Select
        End If

        'Account for AT RISK TABLE
        '----------------
        If d.AtRiskTable.Table.ShowLegend Then
            ' The at-risk table is stacked below the legend, so its Top already accounts for
            ' everything between it and the data.
            iy += d.AtRiskTable.Table.Margin(2)
            d.AtRiskTable.Table.Top = iy
            iy += d.AtRiskTable.Table.Height + d.AtRiskTable.Table.Margin(3)
        End If
        ' Bottom titles are laid out last, making them the outermost items on the bottom side.
        PlotFormFactory.LayoutTextLine(iy, d.Meta.Title1(3), e, d.Labs.Title1(3))
        PlotFormFactory.LayoutTextLine(iy, d.Meta.Title2(3), e, d.Labs.Title2(3))

        d.Meta.iPlot(3) = iy
        ' Bottom is the full page extent below the outermost item, including the page bottom
        ' margin.
        d.Meta.Bottom = iy + d.PD.Margin(3)

        'Set left margin
        d.Meta.AxisLoc(0) = d.PD.Margin(0)
        ' The left side starts at the page margin with the titles, so they end up outermost, as on
        ' the top side.
        d.Meta.iPlot(0) = d.Meta.AxisLoc(0)
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.Title1(0), e, d.Labs.Title1(0))
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.Title2(0), e, d.Labs.Title2(0))

        'Legend to left of axis
        '------------------
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            'legend to left of data
            Select Case d.Legend.Position
                ' Codes 6, 7, 8 and the corner codes 13 and 15 put an outside legend to the left
                ' of the data.
                Case 6, 7, 8, 13, 15
                    d.Meta.AxisLoc(0) += d.Legend.Margin(0)
                    d.Legend.Left = d.Meta.AxisLoc(0)
                    d.Meta.AxisLoc(0) += d.Legend.Width + d.Legend.Margin(1)
            End Select
        End If

        ' A left axis label takes space only when it has text and is active.
        If Len(d.Axis(0).Label.Text) > 0 And d.Axis(0).Label.Active Then
            ia = d.Axis(0).Label.LayType
            ' For rotation value 3, the label is measured directly, and its measured width plus
            ' the margins on both sides is reserved; other rotations go through LayoutTextLine.
            If d.Axis(0).Label.Rotation(ia) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(d.Axis(0).Label, labW0, labH0, e)
                'Account for label to the left of the axis
                'account for margin to left of label
                d.Meta.AxisLoc(0) += d.Axis(0).Label.MarginAbove(ia)
                d.Meta.AxisLabelLoc(0) = d.Meta.AxisLoc(0)
                d.Meta.AxisLoc(0) += labW0 + d.Axis(0).Label.MarginBelow(ia)
            Else
                PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.AxisLabelLoc(0), e, d.Axis(0).Label)
            End If
        End If

        'Calculate Location of Axis Reference Label
        With d.Axis(0)

            ' Beside a vertical axis, a label turned by 90 or -90 needs its height, an unrotated
            ' one needs its width, and other angles use the absolute rotation directly, unlike the
            ' top and bottom sides, which use 90 minus it.
            If .Ref.Active Then
                ia = .Ref.Label.LayType
                If .Ref.Label.Rotation(ia) = 90 Then
                    d.Meta.AxisLoc(0) += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(ia) = -90 Then
                    d.Meta.AxisLoc(0) += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(ia) = 0 Then
                    d.Meta.AxisLoc(0) += .Ref.LabWidth
                Else
                    ' For example, a rotation of -45 gives mo=45 and adds LabWidth*Cosine(45) +
                    ' LabHeight/2*Sine(45).
                    mo = Math.Abs(.Ref.Label.Rotation(ia))
                    d.Meta.AxisLoc(0) += .Ref.LabWidth * GeometryMath.Cosine(mo) +
                  .Ref.LabHeight / 2 * GeometryMath.Sine(mo)
                End If
                d.Meta.AxisLoc(0) += .Ref.Label.MarginAbove(ia) + .Ref.Label.MarginBelow(ia)
            End If

        End With

        'Calculate ends of axis
        mi = GeometryMath.GetTickLength(d.Axis(0).TickMajor)
        ma = GeometryMath.GetTickLength(d.Axis(0).TickMinor)
        d.Axis(0).DataTickLength = 0

        d.Meta.AxisLoc(0) += SpecialFunctions.Add(mi, ma, d.Axis(0).DataTickLength)

        'Include line offset in required margin
        '-----------------
        If d.Axis(0).Line.Active Then
            d.Meta.AxisLoc(0) += d.Axis(0).Line.Group(0).Style.Width / 2
        End If
        ' The at-risk table's left columns must fit between the page margin and the left axis, so
        ' iy is reused to hold the smallest axis position that gives them room.
        If d.AtRiskTable.Table.ShowLegend Then
            If d.AtRiskTable.GroupHeadingsActive = ZENDEZO.Enums._YesNo.Yes Then
                ' With group headings, the required room comes from the table width less its inner
                ' right margin, plus the column gap, the margins and half the left entry buffer.
                iy = CInt(d.AtRiskTable.Table.Width - d.AtRiskTable.Table.MarginInside(1) +
                       d.AtRiskTable.Table.Margin(0) + d.AtRiskTable.Table.MarginInsideBetweenColumns +
                       d.PD.Margin(0) + d.AtRiskTable.EntryBufferL / 2)
            Else
                ' For example, with Margin(0)=10, Table.Margin(0)=5, MarginInside(0)=4 and
                ' EntryBufferL=6, iy is 10+5+4+3 = 22.
                iy = CInt(d.PD.Margin(0) + d.AtRiskTable.Table.Margin(0) +
                      d.AtRiskTable.Table.MarginInside(0) + d.AtRiskTable.EntryBufferL / 2)
            End If
            ' The iExtend(0) gap is added after this block, so subtracting it here makes the data
            ' edge, not the axis line, meet the requirement. With iExtend(0)=2, the 22 above
            ' becomes 20.
            iy -= d.Meta.iExtend(0)
            ' When the axis stack leaves less room than the table needs, the axis, its label,
            ' any outside left legend and both left titles move right by the same amount, so
            ' their spacing is kept.
            If d.Meta.AxisLoc(0) < iy Then
                ' Continuing the example, an axis position of 15 gives ix=5, which moves the axis
                ' to 20.
                ix = iy - d.Meta.AxisLoc(0)
                d.Meta.AxisLoc(0) += ix
                d.Meta.AxisLabelLoc(0) += ix
                d.Meta.Title1(0) += ix
                d.Meta.Title2(0) += ix
                If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
                    Select Case d.Legend.Position
                        Case 6, 7, 8, 13, 15
                            d.Legend.Left += ix
                    End Select
                End If
            End If
            ' When the axis was moved, AxisLoc(0) equals iy, and Left reduces to
            ' PD.Margin(0)+Table.Margin(0), which is 15 in the example. Otherwise the table moves
            ' right by the spare room.
            d.AtRiskTable.Table.Left = d.Meta.AxisLoc(0) - iy + d.PD.Margin(0) + d.AtRiskTable.Table.Margin(0)
            ' The table never starts to the right of the left axis line.
            If d.AtRiskTable.Table.Left > d.Meta.AxisLoc(0) Then
                d.AtRiskTable.Table.Left = d.Meta.AxisLoc(0)
            End If
        End If
        ' The left axis line position is final only after any at-risk table shift.
        d.Meta.AxisLineLoc(0) = d.Meta.AxisLoc(0)

        'Set Data Area Bounds
        '-----------------
        d.Meta.AxisLoc(0) += d.Meta.iExtend(0)

        ' As with the height, the data width is fixed, so all left-side decorations only push the
        ' data area right.
        d.Meta.AxisLoc(1) = d.Meta.AxisLoc(0) + d.PD.DataWidth

        ix = d.Meta.AxisLoc(1)
        'axis distance from (in) data
        ix += d.Meta.iExtend(1)
        ' From here the right side stacks outward from the data: gap, line, ticks, half line
        ' width, reference label, axis label, legend, titles.
        d.Meta.AxisLineLoc(1) = ix

        mi = GeometryMath.GetTickLength(d.Axis(1).TickMajor)
        ma = GeometryMath.GetTickLength(d.Axis(1).TickMinor)
        d.Axis(1).DataTickLength = 0

        ' For the right side, the tick space is counted before the line's half width.
        ix += SpecialFunctions.Add(mi, ma, d.Axis(1).DataTickLength)

        'Include line offset in required margin
        '-----------------
        If d.Axis(1).Line.Active Then
            ix += d.Axis(1).Line.Group(0).Style.Width / 2
        End If

        'Calculate Location of Axis Reference Label
        With d.Axis(1)
            If .Ref.Active Then
                ia = .Ref.Label.LayType
                If .Ref.Label.Rotation(ia) = 90 Then
                    ix += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(ia) = -90 Then
                    ix += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(ia) = 0 Then
                    ix += .Ref.LabWidth
                Else
                    m = Math.Abs(.Ref.Label.Rotation(ia))
                    ix += .Ref.LabWidth * GeometryMath.Cosine(m) +
                  .Ref.LabHeight / 2 * GeometryMath.Sine(m)
                End If
                'account for margin above label
                ix += .Ref.Label.MarginAbove(ia) + .Ref.Label.MarginBelow(ia)
            End If

        End With

        If Len(d.Axis(1).Label.Text) > 0 And d.Axis(1).Label.Active Then
            ia = d.Axis(1).Label.LayType

            ' Rotation value 3 is handled as on the left side, but the label lies outside the
            ' reference label here, because this side is built inward-out.
            If d.Axis(1).Label.Rotation(ia) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(d.Axis(1).Label, labW1, labH1, e)
                ix += d.Axis(1).Label.MarginAbove(ia)
                d.Meta.AxisLabelLoc(1) = ix
                ix += labW1 + d.Axis(1).Label.MarginBelow(ia)
            Else
                PlotFormFactory.LayoutTextLine(ix, d.Meta.AxisLabelLoc(1), e, d.Axis(1).Label)
            End If
        End If

        'Legend to right of axis
        '------------------
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            'legend to right of data
            Select Case d.Legend.Position
                ' Codes 9, 10, 11 and the corner codes 14 and 16 put an outside legend to the
                ' right of the data.
                Case 9, 10, 11, 14, 16
                    ix += d.Legend.Margin(0)
                    d.Legend.Left = ix
                    ix += d.Legend.Width + d.Legend.Margin(1)
            End Select
        End If

        ' The right titles are outermost; ix after them is the provisional right extent before the
        ' table check.
        PlotFormFactory.LayoutTextLine(ix, d.Meta.Title1(1), e, d.Labs.Title1(1))
        PlotFormFactory.LayoutTextLine(ix, d.Meta.Title2(1), e, d.Labs.Title2(1))

        ' Code 12 centres the legend on the data area in both directions and takes no page space.
        ' For example, a data height of 400 and a legend height of 100 give Top = AxisLoc(2)+150.
        ' A legend larger than the data is pinned to the top-left data corner.
        If d.Legend.ShowLegend <> 0 And d.Legend.Position = 12 Then
            m = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
            If m > d.Legend.Height Then
                d.Legend.Top = CInt(d.Meta.AxisLoc(2) + (m - d.Legend.Height) / 2)
            Else
                d.Legend.Top = d.Meta.AxisLoc(2)
            End If
            n = Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
            If n > d.Legend.Width Then
                d.Legend.Left = CInt(d.Meta.AxisLoc(0) + (n - d.Legend.Width) / 2)
            Else
                d.Legend.Left = d.Meta.AxisLoc(0)
            End If

        End If

        ' The corner codes 13 to 16 match none of the cases below, so their Top and Left remain as
        ' set by the stacking above.
        If d.Legend.ShowLegend Then
            'There are legend positions INSIDE the plot
            If d.Legend.Inside = 1 Then
                ' Inside legends are first pulled against the data edge named by their code, one
                ' margin away from it.
                Select Case d.Legend.Position
                    Case 9, 10, 11
                        d.Legend.Left = d.Meta.AxisLoc(1) - d.Legend.Width -
                                    d.Legend.Margin(1)
                    Case 0, 1, 2
                        d.Legend.Top = d.Meta.AxisLoc(2) + d.Legend.Margin(2)
                    Case 6, 7, 8
                        d.Legend.Left = d.Meta.AxisLoc(0) + d.Legend.Margin(0)
                    Case 3, 4, 5
                        d.Legend.Top = d.Meta.AxisLoc(3) - d.Legend.Height - d.Legend.Margin(3)
                End Select
            End If
            'some things are the same regardless of inside or outside
            'set based on margin
            Select Case d.Legend.Position

                ' This block sets the coordinate the stacking left open. Codes 6 and 9 are
                ' top-aligned with the data, and inside legends are also dropped by the top
                ' margin.
                Case 6, 9
                    If d.Legend.Inside = 0 Then
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    Else
                        'inside just shift down
                        d.Legend.Top = d.Meta.AxisLoc(2) + d.Legend.Margin(2)
                    End If
                Case 7
                    ' Codes 7 and 10 centre the legend vertically on the data, falling back to the
                    ' data top when the legend is taller.
                    m = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                    If m > d.Legend.Height Then
                        d.Legend.Top = CInt(d.Meta.AxisLoc(2) + (m - d.Legend.Height) / 2)
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    End If
                Case 10
                    n = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                    If n > d.Legend.Height Then
                        d.Legend.Top = CInt(d.Meta.AxisLoc(2) + (n - d.Legend.Height) / 2)
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    End If
                ' Codes 8 and 11 are bottom-aligned with the data. For example, with a data height
                ' of 400 and a legend height of 100, an outside legend gets Top = AxisLoc(2)+300.
                Case 8, 11
                    If d.Legend.Inside = 0 Then
                        m = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                        If m > d.Legend.Height Then
                            d.Legend.Top = CInt(d.Meta.AxisLoc(2) + (m - d.Legend.Height))
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(2)
                        End If
                    Else
                        'inside just shift down
                        d.Legend.Top = d.Meta.AxisLoc(3) - d.Legend.Height - d.Legend.Margin(3)
                    End If
                ' Codes 0 and 3 align with the left data edge, with 1 and 4 centred horizontally
                ' and 2 and 5 right-aligned, mirroring the vertical cases above.
                Case 0, 3
                    If d.Legend.Inside = 0 Then
                        d.Legend.Left = d.Meta.AxisLoc(0)
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(0) + d.Legend.Margin(0)
                    End If
                Case 1, 4
                    n = Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
                    If n > d.Legend.Width Then
                        d.Legend.Left = CInt(d.Meta.AxisLoc(0) + (n - d.Legend.Width) / 2)
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(0)
                    End If
                Case 2, 5
                    If d.Legend.Inside = 0 Then
                        n = Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
                        If n > d.Legend.Width Then
                            d.Legend.Left = CInt(d.Meta.AxisLoc(0) + (n - d.Legend.Width))
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(0)
                        End If
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(1) - d.Legend.Margin(1) -
                                    d.Legend.Width
                    End If
            End Select
            ' After alignment to the data, legends are nudged by the iExtend gaps. Inside legends
            ' move by the gap on each side they are pushed against, and outside ones only at
            ' corner-like codes, so they line up with the axis lines rather than the data edge.
            Select Case d.Legend.Inside
                Case 1
                    'Further shifting if strictly inside
                    Select Case d.Legend.Position
                        Case 1
                            d.Legend.Top = d.Legend.Top - d.Meta.iExtend(3)
                        Case 4
                            d.Legend.Top = d.Legend.Top + d.Meta.iExtend(2)
                        Case 10
                            d.Legend.Left = d.Legend.Left + d.Meta.iExtend(1)
                        Case 7
                            d.Legend.Left = d.Legend.Left - d.Meta.iExtend(0)

                        Case 0
                            d.Legend.Left = d.Legend.Left - d.Meta.iExtend(0)
                            d.Legend.Top = d.Legend.Top - d.Meta.iExtend(3)
                        Case 2
                            d.Legend.Top = d.Legend.Top - d.Meta.iExtend(3)
                            d.Legend.Left = d.Legend.Left + d.Meta.iExtend(1)
                        Case 3
                            d.Legend.Left = d.Legend.Left - d.Meta.iExtend(0)
                            d.Legend.Top = d.Legend.Top + d.Meta.iExtend(2)
                        Case 5
                            d.Legend.Top = d.Legend.Top + d.Meta.iExtend(2)
                            d.Legend.Left = d.Legend.Left + d.Meta.iExtend(1)
                        ' Codes 6, 8 and 9 take no further shift when inside.
                        Case 6, 8, 9
                    End Select
                Case 0
                    'Not INSIDE the plot
                    Select Case d.Legend.Position
                        Case 0, 3
                            d.Legend.Left = d.Legend.Left - d.Meta.iExtend(0)
                        Case 2, 5
                            d.Legend.Left = d.Legend.Left + d.Meta.iExtend(1)
                        Case 6, 9
                            d.Legend.Top = d.Legend.Top - d.Meta.iExtend(3)
                        Case 8, 11
                            d.Legend.Top = d.Legend.Top + d.Meta.iExtend(2)
                    End Select
            End Select
        End If

        'Set left/right axis labels
        pl = d.Axis(0).Label.LayType
        ' For vertical labels with rotation value 3, HortAlign chooses which point of the data
        ' height the label is centred on: 0 the top edge, 1 the middle, 2 the bottom edge. For
        ' example, AxisLoc(2)=50, AxisLoc(3)=450 and vertH0=100 give 200 for alignment 1.
        If d.Axis(0).Label.Rotation(pl) = 3 Then
            ChartRenderer2.MeasureTextLineRounded(d.Axis(0).Label, vertW0, vertH0, e)
            Select Case d.Axis(0).Label.HortAlign(pl)
                Case 0
                    d.Axis(0).Label.VertPosition(pl) = CInt(d.Meta.AxisLoc(2) - vertH0 / 2)
                Case 1
                    d.Axis(0).Label.VertPosition(pl) = CInt((d.Meta.AxisLoc(2) + d.Meta.AxisLoc(3)) / 2 - vertH0 / 2)
                Case 2
                    d.Axis(0).Label.VertPosition(pl) = CInt(d.Meta.AxisLoc(3) - vertH0 / 2)
            End Select
        End If

        ' The right axis label uses the same three alignments as the left one.
        pl = d.Axis(1).Label.LayType
        If d.Axis(1).Label.Rotation(pl) = 3 Then
            ChartRenderer2.MeasureTextLineRounded(d.Axis(1).Label, vertW1, vertH1, e)
            Select Case d.Axis(1).Label.HortAlign(pl)
                Case 0
                    d.Axis(1).Label.VertPosition(pl) = CInt(d.Meta.AxisLoc(2) - vertH1 / 2)
                Case 1
                    d.Axis(1).Label.VertPosition(pl) = CInt((d.Meta.AxisLoc(2) + d.Meta.AxisLoc(3)) / 2 - vertH1 / 2)
                Case 2
                    d.Axis(1).Label.VertPosition(pl) = CInt(d.Meta.AxisLoc(3) - vertH1 / 2)
            End Select
        End If

        If d.AtRiskTable.Table.ShowLegend Then
            ' The table width runs from its Left to the right axis line, plus the inner right
            ' margin and half the right entry buffer, less iExtend(1).
            d.AtRiskTable.Table.Width = CInt(d.Meta.AxisLineLoc(1) - d.AtRiskTable.Table.Left +
                                            d.AtRiskTable.Table.MarginInside(1) + d.AtRiskTable.EntryBufferR / 2 -
                                            d.Meta.iExtend(1))

            ' When the gap exceeds that padding, the difference is added back, so the width never
            ' falls short of AxisLineLoc(1) minus Left. For example, with AxisLineLoc(1)=500,
            ' Left=15, padding 7 and iExtend(1)=10, the width is 482 and then 485.
            If d.Meta.iExtend(1) > d.AtRiskTable.Table.MarginInside(1) + d.AtRiskTable.EntryBufferR / 2 Then
                d.AtRiskTable.Table.Width += d.Meta.iExtend(1) - (d.AtRiskTable.Table.MarginInside(1) +
                                                d.AtRiskTable.EntryBufferR / 2)
            End If
            ' A positive ShiftV moves the table up and a positive ShiftH moves it right. Both are
            ' applied before the right-edge check, so the page widens to fit the shifted table.
            d.AtRiskTable.Table.Top -= d.AtRiskTable.Table.ShiftV
            d.AtRiskTable.Table.Left += d.AtRiskTable.Table.ShiftH
            ' ix is raised to exactly the table's right end plus its right margin when that lies
            ' further out.
            If ix < d.AtRiskTable.Table.Left + d.AtRiskTable.Table.Width + d.AtRiskTable.Table.Margin(1) Then
                ix += d.AtRiskTable.Table.Left + d.AtRiskTable.Table.Width + d.AtRiskTable.Table.Margin(1) - ix
            End If
        End If

        ' RightEdge adds the page right margin to the outermost right-side item.
        d.Meta.RightEdge = ix + d.PD.Margin(1)
        d.Meta.iPlot(1) = ix

        ' The user shift is applied to the legend only after RightEdge and Bottom are fixed, so a
        ' shifted legend does not enlarge the page.
        d.Legend.Top = d.Legend.Top - d.Legend.ShiftV
        d.Legend.Left = d.Legend.Left + d.Legend.ShiftH

        ' The exact axis positions need both line positions of each pair. The left and right axes
        ' pass the intercept and slope at XAxisIndex, and the top and bottom axes pass those at
        ' YAxisIndex, to ResolveAxisOffset.
        d.Meta.AxisExactLoc(0) = ChartRenderer2.ResolveAxisOffset(d.Axis(0).CrossesAxis, d.Axis(0).ScaleOpposite,
                                     d.Axis(0).LogBaseIdOpposite, d.Meta.AxisLineLoc(0), d.Meta.AxisLineLoc(1),
                                     d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))

        d.Meta.AxisExactLoc(1) = ChartRenderer2.ResolveAxisOffset(d.Axis(1).CrossesAxis, d.Axis(1).ScaleOpposite,
                                     d.Axis(1).LogBaseIdOpposite, d.Meta.AxisLineLoc(1), d.Meta.AxisLineLoc(0),
                                     d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))

        d.Meta.AxisExactLoc(2) = ChartRenderer2.ResolveAxisOffset(d.Axis(2).CrossesAxis, d.Axis(2).ScaleOpposite,
                                     d.Axis(2).LogBaseIdOpposite, d.Meta.AxisLineLoc(2), d.Meta.AxisLineLoc(3),
                                     d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))

        d.Meta.AxisExactLoc(3) = ChartRenderer2.ResolveAxisOffset(d.Axis(3).CrossesAxis, d.Axis(3).ScaleOpposite,
                                     d.Axis(3).LogBaseIdOpposite, d.Meta.AxisLineLoc(3), d.Meta.AxisLineLoc(2),
                                     d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))


    End Sub


End Module
End Namespace
