' Computes the pixel layout of a plot page and then draws its legend box. ArrangeLayout walks a
' running offset from the top margin through titles, an outside legend band, the top axis label,
' reference labels, ticks and the axis line to the data area. It continues below the data area to
' the bottom margin, then makes the same walk from the left margin to the right edge. Along the
' way it writes axis, label and legend positions into d.Meta, d.Legend and the axis labels, and it
' ends by resolving each axis's exact location from the axis line locations. DrawLegend reads the
' legend rectangle set here, so ArrangeLayout must run first.
Namespace Reporting
    Partial Module LegendRenderer
        ''' <summary>
        ''' Index 0 to 3 of AxisLoc, AxisLineLoc, iPlot, Margin and the title arrays means left,
        ''' right, top and bottom. Axes 2 and 3 are the top and bottom axes, and axes 0 and 1 are
        ''' the left and right axes. The vertical pass runs first because the legend centring and
        ''' the rotated label positions near the end read both AxisLoc(Top) and AxisLoc(Bottom).
        ''' </summary>
        Public Sub ArrangeLayout(ByRef d As ViolinPlotStructure, ByRef e As Graphics)
            ' Running offset for the part below the data area, later reused as the horizontal
            ' offset to the right of the data area.
            Dim yPos As Integer
            Dim uCount As Integer
            ' Holds the vertical span between AxisLoc(Top) and AxisLoc(Bottom) when a legend is
            ' centred or bottom-aligned.
            Dim tmp As Integer
            Dim axisSpan As Integer
            Dim Top As Integer
            Dim Left As Integer
            Dim Bottom As Integer
            Dim Right As Integer
            ' TickWidth and TickHeight receive the measured size of an axis label from
            ' MeasureTextLineRounded.
            Dim TickWidth As Integer
            Dim TickHeight As Integer
            Dim numberYAxis As Integer
            Dim numberXAxis As Integer
            Dim certaintyXAxis As Integer
            Dim certaintyYAxis As Integer
            Dim tickMajor As Integer
            Dim tickMinor As Integer
            ' Angle passed to GeometryMath.Cosine and Sine when a reference label is rotated.
            Dim Jt As Integer

            'Determine which Axes are active
            '-------------------------------
            Top = 2
            Bottom = 3
            Left = 0
            Right = 1

            'Shorter variables
            numberYAxis = 2
            numberXAxis = 3
            certaintyYAxis = 1
            certaintyXAxis = 0
            ' Each axis line's Active flag is copied into Meta.iAxisActive under the same index.
            d.Meta.iAxisActive(numberYAxis) = d.Axis(numberYAxis).Line.Active
            d.Meta.iAxisActive(numberXAxis) = d.Axis(numberXAxis).Line.Active
            d.Meta.iAxisActive(certaintyXAxis) = d.Axis(certaintyXAxis).Line.Active
            d.Meta.iAxisActive(certaintyYAxis) = d.Axis(certaintyYAxis).Line.Active

            'Margin to top of Plot Area
            '--------------------------
            d.Meta.iPlot(Top) = d.PD.Margin(Top)

            'START AT THE TOP OF THE PLOT AREA
            '---------------------------------
            d.Meta.AxisLoc(Top) = d.PD.Margin(Top)

            'Axis Title at the Top of the Plot Area.
            '---------------------------------------
            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(Top), d.Meta.Title1(Top), e, d.Labs.Title1(Top))
            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(Top), d.Meta.Title2(Top), e, d.Labs.Title2(Top))

            'Legend at the Top of the Plot Area.
            '-----------------------------------
            If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
                Select Case d.Legend.Position
                    Case 0, 1, 2, 13, 14
                        d.Meta.AxisLoc(Top) += d.Legend.Margin(Top)
                        d.Legend.Top = d.Meta.AxisLoc(Top)
                        d.Meta.AxisLoc(Top) += d.Legend.Height + d.Legend.Margin(Bottom)
                End Select
            End If

            'Label for the Top Coordinate Axis
            '---------------------------------
            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(Top), d.Meta.AxisLabelLoc(Top), e, d.Axis(numberYAxis).Label)

            'Axis offset at the top of the plot area to create room for the rotated label?
            '-----------------------------------------------------------------------------
            With d.Axis(numberYAxis)
                ' Unrotated reference labels take their height. Otherwise Jt is 90 minus the
                ' absolute rotation, and the label takes LabWidth*Cosine(Jt) +
                ' LabHeight/2*Sine(Jt); for example, a rotation of -30 gives Jt 60. The label
                ' margins are added in both cases.
                uCount = .Ref.Label.LayType
                If .Ref.Active <> 0 Then
                    If .Ref.Label.Rotation(uCount) = 0 Then
                        d.Meta.AxisLoc(Top) += .Ref.LabHeight
                    Else
                        Jt = 90 - Math.Abs(.Ref.Label.Rotation(uCount))
                        d.Meta.AxisLoc(Top) += .Ref.LabWidth * GeometryMath.Cosine(Jt) + (.Ref.LabHeight / 2 * GeometryMath.Sine(Jt))
                    End If
                    d.Meta.AxisLoc(Top) += .Ref.Label.MarginAbove(uCount) + .Ref.Label.MarginBelow(uCount)
                End If
            End With

            'Ticks inside or outside the Top Coordinate Axis?
            '------------------------------------------------
            tickMajor = GeometryMath.GetTickLength(d.Axis(numberYAxis).TickMajor)
            tickMinor = GeometryMath.GetTickLength(d.Axis(numberYAxis).TickMinor)
            ' Room for ticks comes from the major tick length, the minor tick length and
            ' DataTickLength, combined by SpecialFunctions.Add.
            d.Meta.AxisLoc(Top) += SpecialFunctions.Add(tickMajor, tickMinor, d.Axis(numberYAxis).DataTickLength)

            'Find the exact location of the Data Axis
            '----------------------------------------
            If d.Axis(numberYAxis).Line.Active <> 0 Then
                ' Half the line width is added so the stored line location falls on the centre of
                ' the stroke.
                d.Meta.AxisLoc(Top) += d.Axis(numberYAxis).Line.Group(0).Style.Width / 2
            End If

            ' AxisLineLoc(Top) is captured before the extension is added, so the top axis line
            ' sits iExtend(Bottom) pixels above the data area's top edge.
            d.Meta.AxisLineLoc(Top) = d.Meta.AxisLoc(Top)

            'The special extention
            '---------------------
            d.Meta.AxisLoc(Top) += d.Meta.iExtend(Bottom)

            'Keep track of the location of the top of the DataWallAtVal Area.
            '----------------------------------------------------------------
            uCount = d.Legend.Label.LayType
            ' LegendTop is taken from the data area's top edge, after the extension, plus the
            ' legend label's margins for its layout type and a spacing factor derived from the
            ' legend font size.
            d.Meta.LegendTop = d.Meta.AxisLoc(Top) + d.Legend.Label.MarginAbove(uCount) + d.Legend.Label.MarginBelow(uCount)
            d.Meta.LegendTop += AxisScaling.GetSpacingFactor(d.Legend.Label.Font.Size)

            'Set the vertical location of the bottom edge of the plot area (top of the bottom axis)
            '---------------------------------------------------------------------------------------
            d.Meta.AxisLoc(Bottom) = d.Meta.AxisLoc(Top) + d.PD.DataHeight
            yPos = d.Meta.AxisLoc(Bottom)

            'The special extension
            '---------------------
            yPos += d.Meta.iExtend(Top)
            ' The bottom line location is taken after iExtend(Top) is added, which mirrors the top
            ' side, where the line sits outside the extension.
            d.Meta.AxisLineLoc(Bottom) = yPos

            'Find the exact location of the Data Axis
            '----------------------------------------
            If d.Axis(numberXAxis).Line.Active <> 0 Then
                ' CInt rounds halves to even. With yPos 100, width 3 gives 101.5 and rounds to
                ' 102, while width 1 gives 100.5 and rounds to 100.
                yPos = CInt(yPos + (d.Axis(numberXAxis).Line.Group(0).Style.Width / 2))
            End If

            'Ticks inside or outside the Bottom Coordinate Axis?
            '---------------------------------------------------
            tickMajor = GeometryMath.GetTickLength(d.Axis(numberXAxis).TickMajor)
            tickMinor = GeometryMath.GetTickLength(d.Axis(numberXAxis).TickMinor)
            yPos += SpecialFunctions.Add(tickMajor, tickMinor, d.Axis(numberXAxis).DataTickLength)

            'Offset at the Bottom to create room for the rotated label?
            '----------------------------------------------------------
            With d.Axis(numberXAxis)
                If .Ref.Active <> 0 Then
                    uCount = .Ref.Label.LayType
                    If .Ref.Label.Rotation(uCount) = 0 Then
                        yPos += .Ref.LabHeight
                    Else
                        Jt = 90 - Math.Abs(.Ref.Label.Rotation(uCount))
                        yPos += .Ref.LabWidth * GeometryMath.Cosine(Jt) + (.Ref.LabHeight / 2 * GeometryMath.Sine(Jt))
                    End If
                    yPos += .Ref.Label.MarginAbove(uCount) + .Ref.Label.MarginBelow(uCount)
                End If
            End With

            'Label for the Bottom Coordinate Axis
            '------------------------------------
            PlotFormFactory.LayoutTextLine(yPos, d.Meta.AxisLabelLoc(Bottom), e, d.Axis(numberXAxis).Label)

            'Legend at the bottom of the plot area.
            '--------------------------------------
            If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
                Select Case d.Legend.Position
                    Case 3, 4, 5, 15, 16
                        yPos += d.Legend.Margin(Top)
                        d.Legend.Top = yPos
                        yPos += d.Legend.Height + d.Legend.Margin(Bottom)
                End Select
            End If

            'Bottom Axis Title
            '-----------------
            PlotFormFactory.LayoutTextLine(yPos, d.Meta.Title1(Bottom), e, d.Labs.Title1(Bottom))
            PlotFormFactory.LayoutTextLine(yPos, d.Meta.Title2(Bottom), e, d.Labs.Title2(Bottom))

            'Bottom marging offset.
            '----------------------
            d.Meta.iPlot(Bottom) = yPos
            d.Meta.Bottom = yPos + d.PD.Margin(Bottom)

            'START AT THE LEFT OF THE PLOT AREA
            '----------------------------------
            d.Meta.AxisLoc(Left) = d.PD.Margin(Left)
            d.Meta.iPlot(Left) = d.Meta.AxisLoc(Left)

            'Axis Title on the Left of the Plot Area.
            '----------------------------------------
            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(Left), d.Meta.Title1(Left), e, d.Labs.Title1(Left))
            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(Left), d.Meta.Title2(Left), e, d.Labs.Title2(Left))

            'Legend on the Left of the Plot Area.
            '------------------------------------
            If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
                Select Case d.Legend.Position
                    Case 6, 7, 8, 13, 15
                        d.Meta.AxisLoc(Left) += d.Legend.Margin(Left)
                        d.Legend.Left = d.Meta.AxisLoc(Left)
                        d.Meta.AxisLoc(Left) += d.Legend.Width + d.Legend.Margin(Right)
                End Select
            End If

            'How much room to leave or the Axis Label at the left of the plot area
            '---------------------------------------------------------------------
            With d.Axis(certaintyXAxis)
                ' The label is placed only when it has text and is active. A rotation code of 3 is
                ' measured directly: AxisLabelLoc(Left) goes past MarginAbove, and the offset
                ' moves past the measured width plus MarginBelow. Every other rotation goes
                ' through LayoutTextLine.
                If (Len(.Label.Text) > 0) And .Label.Active Then
                    uCount = .Label.LayType
                    Select Case .Label.Rotation(uCount)
                        Case 3
                            Call ChartRenderer2.MeasureTextLineRounded(d.Axis(certaintyXAxis).Label, TickWidth, TickHeight, e)
                            d.Meta.AxisLoc(Left) += .Label.MarginAbove(uCount)
                            d.Meta.AxisLabelLoc(Left) = d.Meta.AxisLoc(Left)
                            d.Meta.AxisLoc(Left) += TickWidth + .Label.MarginBelow(uCount)
                        Case Else
                            PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(Left), d.Meta.AxisLabelLoc(Left), e, d.Axis(certaintyXAxis).Label)
                    End Select
                End If
            End With

            'Offset at the Left to create room for the rotated label?
            '--------------------------------------------------------
            With d.Axis(certaintyXAxis)
                If .Ref.Active <> 0 Then
                    uCount = d.Axis(certaintyXAxis).Ref.Label.LayType
                    ' This is the horizontal extent of the left reference labels: ±90 uses
                    ' LabHeight, 0 uses LabWidth, and any other angle uses Jt = |rotation| with no
                    ' complement. For example, a rotation of 45 gives Jt 45.
                    Select Case .Ref.Label.Rotation(uCount)
                        Case 90
                            d.Meta.AxisLoc(Left) += .Ref.LabHeight
                        Case -90
                            d.Meta.AxisLoc(Left) += .Ref.LabHeight
                        Case 0
                            d.Meta.AxisLoc(Left) += .Ref.LabWidth
                        Case Else
                            Jt = Math.Abs(.Ref.Label.Rotation(uCount))
                            d.Meta.AxisLoc(Left) += .Ref.LabWidth * GeometryMath.Cosine(Jt) + (.Ref.LabHeight / 2 * GeometryMath.Sine(Jt))
                    End Select
                    d.Meta.AxisLoc(Left) += .Ref.Label.MarginAbove(uCount) + .Ref.Label.MarginBelow(uCount)
                End If
            End With
            tickMajor = GeometryMath.GetTickLength(d.Axis(certaintyXAxis).TickMajor)
            tickMinor = GeometryMath.GetTickLength(d.Axis(certaintyXAxis).TickMinor)
            d.Meta.AxisLoc(Left) += SpecialFunctions.Add(tickMajor, tickMinor, d.Axis(certaintyXAxis).DataTickLength)

            'Find the exact location of the Data Axis
            '----------------------------------------
            If d.Axis(certaintyXAxis).Line.Active <> 0 Then
                d.Meta.AxisLoc(Left) += d.Axis(certaintyXAxis).Line.Group(0).Style.Width / 2
            End If

            'The special extention
            '---------------------
            d.Meta.AxisLineLoc(Left) = d.Meta.AxisLoc(Left)
            d.Meta.AxisLoc(Left) += d.Meta.iExtend(Left)

            'The data axis is to the right of the certainty axis.
            '----------------------------------------------------
            d.Meta.AxisLoc(Right) = d.Meta.AxisLoc(Left) + d.PD.DataWidth
            yPos = d.Meta.AxisLoc(Right)

            'The special extension
            '---------------------
            yPos += d.Meta.iExtend(Right)
            ' The right side walks outward in the mirror order of the left side: extension, ticks,
            ' line half-width, reference labels, axis label, legend and then titles.
            d.Meta.AxisLineLoc(Right) = yPos

            'Ticks inside or outside the Coordinate Axis?
            '--------------------------------------------
            tickMajor = GeometryMath.GetTickLength(d.Axis(certaintyYAxis).TickMajor)
            tickMinor = GeometryMath.GetTickLength(d.Axis(certaintyYAxis).TickMinor)
            yPos += SpecialFunctions.Add(tickMajor, tickMinor, d.Axis(certaintyYAxis).DataTickLength)

            'Find the exact location of the Data Axis
            '----------------------------------------
            If d.Axis(certaintyYAxis).Line.Active <> 0 Then
                ' CInt here follows the same half-to-even rounding as the bottom axis line.
                yPos = CInt(yPos + (d.Axis(certaintyYAxis).Line.Group(0).Style.Width) / 2)
            End If

            'Offset at the Right to create room for the rotated label?
            '----------------------------------------------------------
            With d.Axis(certaintyYAxis)
                ' The rotation rules for the right reference labels match the left ones.
                If .Ref.Active <> 0 Then
                    uCount = .Ref.Label.LayType
                    Select Case .Ref.Label.Rotation(uCount)
                        Case 90
                            yPos += .Ref.LabHeight
                        Case -90
                            yPos += .Ref.LabHeight
                        Case 0
                            yPos += .Ref.LabWidth
                        Case Else
                            Jt = Math.Abs(.Ref.Label.Rotation(uCount))
                            yPos += .Ref.LabWidth * GeometryMath.Cosine(Jt) + (.Ref.LabHeight / 2 * GeometryMath.Sine(Jt))
                    End Select
                    yPos += .Ref.Label.MarginAbove(uCount) + .Ref.Label.MarginBelow(uCount)
                End If
            End With

            'Label for the Right Coordinate Axis
            '-----------------------------------
            With d.Axis(certaintyYAxis)
                ' For a rotation code of 3, AxisLabelLoc(Right) is set after MarginAbove, and yPos
                ' advances by the measured width plus MarginBelow; other rotations use
                ' LayoutTextLine.
                If (Len(.Label.Text) > 0) And .Label.Active Then
                    uCount = .Label.LayType
                    Select Case .Label.Rotation(uCount)
                        Case 3
                            Call ChartRenderer2.MeasureTextLineRounded(d.Axis(certaintyYAxis).Label, TickWidth, TickHeight, e)
                            yPos += .Label.MarginAbove(uCount)
                            d.Meta.AxisLabelLoc(Right) = yPos
                            yPos += TickWidth + .Label.MarginBelow(uCount)
                        Case Else
                            PlotFormFactory.LayoutTextLine(yPos, d.Meta.AxisLabelLoc(Right), e, d.Axis(certaintyYAxis).Label)
                    End Select
                End If
            End With

            'Legend on the Right of the Plot Area.
            '-------------------------------------
            If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
                Select Case d.Legend.Position
                    Case 9, 10, 11, 14, 16
                        yPos += d.Legend.Margin(Left)
                        d.Legend.Left = yPos
                        yPos += d.Legend.Width + d.Legend.Margin(Right)
                End Select
            End If

            'Axis Title on the Right Axis.
            '-----------------------------
            PlotFormFactory.LayoutTextLine(yPos, d.Meta.Title1(Right), e, d.Labs.Title1(Right))
            PlotFormFactory.LayoutTextLine(yPos, d.Meta.Title2(Right), e, d.Labs.Title2(Right))

            'Case of the outside legend centered on the edge of a diagonal.
            '--------------------------------------------------------------
            If d.Legend.ShowLegend <> 0 And d.Legend.Position = 12 Then
                tmp = Math.Abs(d.Meta.AxisLoc(Bottom) - d.Meta.AxisLoc(Top))
                If tmp > d.Legend.Height Then
                    d.Legend.Top = CInt(d.Meta.AxisLoc(Top) + ((tmp - d.Legend.Height) / 2))
                Else
                    d.Legend.Top = d.Meta.AxisLoc(Top)
                End If
                axisSpan = Math.Abs(d.Meta.AxisLoc(Left) - d.Meta.AxisLoc(Right))
                If axisSpan > d.Legend.Width Then
                    d.Legend.Left = CInt(d.Meta.AxisLoc(Left) + ((axisSpan - d.Legend.Width) / 2))
                Else
                    d.Legend.Left = d.Meta.AxisLoc(Left)
                End If
            End If

            If d.Legend.ShowLegend <> 0 Then

                'Adjust the Legend Placement if the Legend is inside.
                '-----------------------------------------------------
                If d.Legend.Inside = 1 Then
                    Select Case d.Legend.Position
                        Case 9, 10, 11
                            d.Legend.Left = d.Meta.AxisLoc(Right) - d.Legend.Width - d.Legend.Margin(Right)
                        Case 0, 1, 2
                            d.Legend.Top = d.Meta.AxisLoc(Top) + d.Legend.Margin(Top)
                        Case 6, 7, 8
                            d.Legend.Left = d.Meta.AxisLoc(Left) + d.Legend.Margin(Left)
                        Case 3, 4, 5
                            d.Legend.Top = d.Meta.AxisLoc(Bottom) - d.Legend.Height - d.Legend.Margin(Bottom)
                    End Select
                End If

                ' This Select sets the coordinate that the band placement left open. Positions 6
                ' and 9 are top-aligned, and inside legends are pushed down by the top margin.
                Select Case d.Legend.Position
                    'Out to the left or right.
                    '-------------------------
                    Case 6, 9
                        If d.Legend.Inside = 0 Then
                            d.Legend.Top = d.Meta.AxisLoc(Top)
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(Top) + d.Legend.Margin(Top)
                        End If

                    ' Center on the left/right
                    '-------------------------
                    Case 7
                        ' Position 7 is centred vertically in the same way as position 12, for
                        ' example Top 50, Bottom 350 and height 100 give 150.
                        tmp = Math.Abs(d.Meta.AxisLoc(Bottom) - d.Meta.AxisLoc(Top))
                        If tmp > d.Legend.Height Then
                            d.Legend.Top = CInt(d.Meta.AxisLoc(Top) + ((tmp - d.Legend.Height) / 2))
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(Top)
                        End If
                    Case 10
                        ' Position 10 uses the same vertical centring as position 7.
                        tmp = Math.Abs(d.Meta.AxisLoc(Bottom) - d.Meta.AxisLoc(Top))
                        If tmp > d.Legend.Height Then
                            d.Legend.Top = CInt(d.Meta.AxisLoc(Top) + ((tmp - d.Legend.Height) / 2))
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(Top)
                        End If

                    'Toward the bottom.
                    '------------------
                    Case 8, 11
                        ' An outside legend is bottom-aligned: AxisLoc(Top) + (span - height) puts
                        ' its lower edge on AxisLoc(Bottom). Example: Top 50, Bottom 350 and
                        ' height 100 give 250. Inside legends also subtract the bottom margin.
                        If d.Legend.Inside = 0 Then
                            tmp = Math.Abs(d.Meta.AxisLoc(Bottom) - d.Meta.AxisLoc(Top))
                            If tmp > d.Legend.Height Then
                                d.Legend.Top = d.Meta.AxisLoc(Top) + (tmp - d.Legend.Height)
                            Else
                                d.Legend.Top = d.Meta.AxisLoc(Top)
                            End If
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(Bottom) - d.Legend.Height - d.Legend.Margin(Bottom)
                        End If

                    'Out to the Far left
                    '-------------------
                    Case 0, 3
                        ' Positions 0 and 3 are left-aligned to the data area, and inside legends
                        ' are indented by the left margin.
                        If d.Legend.Inside = 0 Then
                            d.Legend.Left = d.Meta.AxisLoc(Left)
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(Left) + d.Legend.Margin(Left)
                        End If
                    Case 1, 4
                        ' Positions 1 and 4 are centred horizontally. Example: Left 60, Right 460
                        ' and width 100 give a span of 400 and Legend.Left 210.
                        axisSpan = Math.Abs(d.Meta.AxisLoc(Left) - d.Meta.AxisLoc(Right))
                        If axisSpan > d.Legend.Width Then
                            d.Legend.Left = CInt(d.Meta.AxisLoc(Left) + ((axisSpan - d.Legend.Width) / 2))
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(Left)
                        End If
                    Case 2, 5
                        ' Positions 2 and 5 are right-aligned: the legend's right edge meets
                        ' AxisLoc(Right), with the right margin subtracted when the legend is
                        ' inside.
                        If d.Legend.Inside = 0 Then
                            axisSpan = Math.Abs(d.Meta.AxisLoc(Left) - d.Meta.AxisLoc(Right))
                            If axisSpan > d.Legend.Width Then
                                d.Legend.Left = d.Meta.AxisLoc(Left) + (axisSpan - d.Legend.Width)
                            Else
                                d.Legend.Left = d.Meta.AxisLoc(Left)
                            End If
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(Right) - d.Legend.Margin(Right) - d.Legend.Width
                        End If
                End Select
            End If

            'Shift the legend inside the plot area by the extender amount
            '------------------------------------------------------------
            If d.Legend.ShowLegend <> 0 Then
                Select Case d.Legend.Inside
                    Case 1
                        Select Case d.Legend.Position
                            Case 1
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(Bottom)
                            Case 4
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(Top)
                            Case 10
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(Right)
                            Case 7
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(Left)
                            Case 0
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(Left)
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(Bottom)
                            Case 2
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(Bottom)
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(Right)
                            Case 3
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(Left)
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(Top)
                            Case 5
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(Top)
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(Right)
                            ' These inside positions receive no extension shift, and neither does
                            ' any position not listed.
                            Case 6, 8, 9
                        End Select
                    ' For an outside legend only the coordinate along the band is shifted, so a
                    ' corner legend lines up with the extended axis line.
                    Case 0
                        Select Case d.Legend.Position
                            Case 0, 3
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(Left)
                            Case 2, 5
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(Right)
                            Case 6, 9
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(Bottom)
                            Case 8, 11
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(Top)
                        End Select
                End Select
            End If

            'Adjust for the vertical offset of the axis rotated 90 degrees.
            '--------------------------------------------------------------
            'Values
            '----
            With d.Axis(certaintyXAxis).Label
                ' For a left axis label with rotation code 3, HortAlign chooses the vertical
                ' anchor: 0 is the top edge, 1 the middle and 2 the bottom edge, and the label is
                ' centred on it using half its measured height. Example: Top 50, Bottom 350 and
                ' height 40 with HortAlign 1 give 180.
                uCount = .LayType
                If .Rotation(uCount) = 3 Then
                    Call ChartRenderer2.MeasureTextLineRounded(d.Axis(certaintyXAxis).Label, TickWidth, TickHeight, e)
                    Select Case .HortAlign(uCount)
                        Case 0
                            .VertPosition(uCount) = CInt(d.Meta.AxisLoc(Top) - (TickHeight / 2))
                        Case 1
                            .VertPosition(uCount) = CInt(((d.Meta.AxisLoc(Top) + _
                                                           d.Meta.AxisLoc(Bottom)) / 2) - (TickHeight / 2))
                        Case 2
                            .VertPosition(uCount) = CInt(d.Meta.AxisLoc(Bottom) - (TickHeight / 2))
                    End Select
                End If


                'Adjust for the vertical offset of the axis rotated 90 degrees.
                '--------------------------------------------------------------
                'Range Axis
                '--------
                uCount = d.Axis(certaintyYAxis).Label.LayType
                With d.Axis(certaintyYAxis).Label
                    If .Rotation(uCount) = 3 Then
                        ' The output arguments are swapped relative to the left-side call, so
                        ' TickWidth receives the dimension that the left side reads from
                        ' TickHeight. Both sides therefore centre on the same measured dimension.
                        Call ChartRenderer2.MeasureTextLineRounded(d.Axis(certaintyYAxis).Label, TickHeight, TickWidth, e)
                        Select Case .HortAlign(uCount)
                            Case 0
                                .VertPosition(uCount) = CInt(d.Meta.AxisLoc(Top) - (TickWidth / 2))
                            Case 1
                                .VertPosition(uCount) = CInt(((d.Meta.AxisLoc(Top) + _
                                  d.Meta.AxisLoc(Bottom)) / 2) - (TickWidth / 2))
                            Case 2
                                .VertPosition(uCount) = CInt(d.Meta.AxisLoc(Bottom) - (TickWidth / 2))
                        End Select
                    End If
                End With

                'Sets the Meta info
                '------------------
                d.Meta.RightEdge = yPos + d.PD.Margin(Right)
                d.Meta.iPlot(Right) = yPos
            End With


            'Meta Options
            '------------
            d.Legend.Top = d.Legend.Top - d.Legend.ShiftV
            d.Legend.Left = d.Legend.Left + d.Legend.ShiftH

            ' Each exact axis location comes from ResolveAxisOffset, which is given the axis's
            ' crossing settings, its own and the opposite line location, and the intercept and
            ' slope for XAxisIndex (left and right axes) or YAxisIndex (top and bottom axes).
            ' These calls must follow every AxisLineLoc assignment.
            d.Meta.AxisExactLoc(Left) = ChartRenderer2.ResolveAxisOffset _
                                                 (d.Axis(certaintyXAxis).CrossesAxis, d.Axis(certaintyXAxis).ScaleOpposite, _
                                                  d.Axis(certaintyXAxis).LogBaseIdOpposite, d.Meta.AxisLineLoc(Left), _
                                                  d.Meta.AxisLineLoc(Right), d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))

            d.Meta.AxisExactLoc(Right) = ChartRenderer2.ResolveAxisOffset _
                                                  (d.Axis(certaintyYAxis).CrossesAxis, d.Axis(certaintyYAxis).ScaleOpposite, _
                                                   d.Axis(certaintyYAxis).LogBaseIdOpposite, d.Meta.AxisLineLoc(Right), _
                                                   d.Meta.AxisLineLoc(Left), d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))

            d.Meta.AxisExactLoc(Top) = ChartRenderer2.ResolveAxisOffset _
                                                (d.Axis(numberYAxis).CrossesAxis, d.Axis(numberYAxis).ScaleOpposite, _
                                                 d.Axis(numberYAxis).LogBaseIdOpposite, d.Meta.AxisLineLoc(Top), _
                                                 d.Meta.AxisLineLoc(Bottom), d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))

            d.Meta.AxisExactLoc(Bottom) = ChartRenderer2.ResolveAxisOffset _
                                                  (d.Axis(numberXAxis).CrossesAxis, d.Axis(numberXAxis).ScaleOpposite, _
                                                   d.Axis(numberXAxis).LogBaseIdOpposite, d.Meta.AxisLineLoc(Bottom), _
                                                   d.Meta.AxisLineLoc(Top), d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))


        End Sub

        ''' <summary>
        ''' Draws the legend box from the Left, Top, Width and Height that ArrangeLayout stored; d
        ''' is only read here.
        ''' </summary>
        Public Sub DrawLegend(ByVal d As ViolinPlotStructure, ByRef e As Graphics)
            Dim Left As Integer
            Dim x1 As Integer
            Dim x2 As Integer
            Dim y2 As Integer

            'Draw the legend
            '---------------
            Left = 0
            With d.Legend
                x1 = .Left
                If .ShowLegend Then
                    ' The right and bottom edges are derived from the size, so a legend of width 0
                    ' collapses to a line at Left.
                    x2 = .Left + .Width
                    y2 = .Top + .Height
                    ' The fill is drawn before the frame, so the outline is painted over the
                    ' fill's edge.
                    If .ShowFill Then
                        AxisHelper.FillRectangle(.Transparency, .Fill, x1, x2, .Top, y2, e)
                    End If
                    If .ShowFrame Then
                        AxisHelper.DrawBoxOutline(.Frame, x1, x2, .Top, y2, e)
                    End If
                    ' Titles are laid out before the entries are drawn, and both calls receive the
                    ' same literal 3.
                    LegendLayout.LayoutLegendTitles(3, d.Legend, e)
                    DrawLegendEntries(3, d, e)
                End If
            End With
        End Sub


    End Module
End Namespace
