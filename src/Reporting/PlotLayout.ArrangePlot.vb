' Computes the page layout of a plot by moving a position cursor inward from each page margin. It
' reserves space ring by ring for titles, an outside legend, border strips, axis labels, reference
' labels, ticks and the axis line, and stops at the data area. The vertical pass works on top
' (index 2) and then bottom (index 3), and the horizontal pass on left (index 0) and then right
' (index 1). The far side of each pass starts at the data edge plus DataHeight or DataWidth and
' walks outward in mirror order. Once all four data edges in Meta.AxisLoc are known, the legend is
' placed, rotated axis labels are aligned, and exact axis crossing positions are resolved from the
' axis line positions and the scale intercept and slope.
Namespace Reporting
Partial Module PlotLayout

    ''' <summary>
    ''' The plot record is changed in place: Meta positions, Legend.Top and Legend.Left, per-axis
    ''' DataTickLength and label VertPosition. The Graphics object is handed only to the text layout
    ''' and measurement calls. The passes must run in this order, because the legend and label steps
    ''' at the end read all four data edges that the passes compute.
    ''' </summary>
    Public Sub ArrangePlot(ByRef d As PlotPresets.BAPlotType, ByRef e As Graphics)
        'PreAssigned Meta Data Elements
        '  AxisLoc
        '  iPlot
        '  AxisLabelLoc
        '  AxisLineLoc

        Dim mk As Integer

        'all plot types
        ' Axis Active Code
        d.Meta.iAxisActive(2) = d.Axis(2).Line.Active
        d.Meta.iAxisActive(3) = d.Axis(3).Line.Active
        d.Meta.iAxisActive(0) = d.Axis(0).Line.Active
        d.Meta.iAxisActive(1) = d.Axis(1).Line.Active

        ' iPlot starts at the top page margin. It is later set to the outermost laid-out position
        ' on each side before that side's margin is added, so iPlot brackets the content inside
        ' the page margins.
        d.Meta.iPlot(2) = d.PD.Margin(2)

        ' *********** Plot Code ***********************************

        d.Meta.AxisLoc(2) = d.PD.Margin(2)
        ' The top cursor starts at Margin(2) and is handed to each layout call in turn, so the
        ' titles are the outermost top element and everything placed later lies below them.
        Call PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.Title1(2), e, d.Labs.Title1(2))
        Call PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.Title2(2), e, d.Labs.Title2(2))
        ' ********************** Legend Code *************************
        Dim j As Integer
        Dim k As Integer
        Dim i As Integer

        ' Top outside strip codes are 0, 1 and 2, plus 13 and 14. Code 13 also appears in the left
        ' list and 14 in the right list, so those two take a top strip and a side strip. Codes 15
        ' and 16 do the same for the bottom.
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            Select Case d.Legend.Position
                Case 0, 1, 2, 13, 14
                    ' Top is recorded after the outer margin, and the cursor then skips the height
                    ' and the inner margin. For example, a cursor at 50 with Margin(2)=5,
                    ' Height=40 and Margin(3)=5 gives Top=55 and leaves the cursor at 100.
                    d.Meta.AxisLoc(2) += d.Legend.Margin(2)
                    d.Legend.Top = d.Meta.AxisLoc(2)
                    d.Meta.AxisLoc(2) += d.Legend.Height + d.Legend.Margin(3)

            End Select
        End If

        'BORDERS
        For j = 3 To 0 Step -1
            ' Walking index 3 down to 0 here, and 0 up to 3 on the bottom side, puts
            ' BorderOrderHort(0) nearest the data on both sides and BorderOrderHort(3) outermost.
            ' Codes 0 to 3 pick BorderDotHort, BorderDTraceHort, BorderHistoHort or BorderBoxHort,
            ' and any other code reserves nothing.
            mk = d.BorderOrderHort(j)
            Select Case mk
                Case 0
                    ' The top side passes side flag 0 and MarginOutside before MarginInside. The
                    ' bottom calls pass flag 1 with the two margins swapped, which matches the
                    ' direction the cursor travels.
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(2), d.BorderDotHort.Active, d.BorderDotHort.Position, 0, d.BorderDotHort.MarginOutside, d.BorderDotHort.LeftOrTop, d.BorderDotHort.Width, d.BorderDotHort.Frame.Group(0).Style.Width, d.BorderDotHort.MarginInside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(2), d.BorderDTraceHort.Active, d.BorderDTraceHort.Position, 0, d.BorderDTraceHort.MarginOutside, d.BorderDTraceHort.LeftOrTop, d.BorderDTraceHort.Width, d.BorderDTraceHort.PlotFrame.Group(0).Style.Width, d.BorderDTraceHort.MarginInside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(2), d.BorderHistoHort.Active, d.BorderHistoHort.Position, 0, d.BorderHistoHort.MarginOutside, d.BorderHistoHort.LeftOrTop, d.BorderHistoHort.Width, d.BorderHistoHort.PlotFrame.Group(0).Style.Width, d.BorderHistoHort.MarginInside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(d.Meta.AxisLoc(2), d.BorderBoxHort, 0, d.PD.NumGroups)
            End Select
        Next j

        'AXIS LABEL
        Call PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.AxisLabelLoc(2), e, d.Axis(2).Label)

        ' Measure Amount of Reference Label Taking up Space outside of Borders
        ' Dont have to use MarginAbove(0) since the Extend(0) takes care of it
        With d.Axis(2)
            If .Ref.Active <> 0 Then
                Dim n As Integer
                ' A level label (rotation 0) only takes its height. Otherwise n = 90 - |rotation|,
                ' so a rotation of 30 gives n = 60, and the depth added is LabWidth*Cosine(60) +
                ' LabHeight/2*Sine(60).
                If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
                    d.Meta.AxisLoc(2) += .Ref.LabHeight
                Else
                    n = 90 - System.Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    d.Meta.AxisLoc(2) += .Ref.LabWidth * GeometryMath.Cosine(n) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(n)
                End If
                ' The reference label's margins are reserved only when the reference is active.
                d.Meta.AxisLoc(2) += .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If
        End With
        'Not Skipping Axis So Update TickLength, AxisLoc, AxisLineLoc
        Dim MajorLen As Integer
        Dim MinorLen As Integer

        ' GetTickLength is applied to the major, minor and data ticks. The data tick length is
        ' also stored on Axis(2), while the major and minor lengths feed only the space reserved
        ' here.
        MajorLen = GeometryMath.GetTickLength(d.Axis(2).TickMajor)
        MinorLen = GeometryMath.GetTickLength(d.Axis(2).TickMinor)
        d.Axis(2).DataTickLength = GeometryMath.GetTickLength(d.DataTick(2))

        'Add Tick Length
        d.Meta.AxisLoc(2) += SpecialFunctions.Add(MajorLen, MinorLen, d.Axis(2).DataTickLength)

        'Axis Line
        If d.Axis(2).Line.Active <> 0 Then
            ' Half the stroke width is added before AxisLineLoc is recorded, so AxisLineLoc(2)
            ' marks the centre of the line, with its outer half clear of the ticks.
            d.Meta.AxisLoc(2) += d.Axis(2).Line.Group(0).Style.Width / 2
        End If


        d.Meta.AxisLineLoc(2) = d.Meta.AxisLoc(2)

        'Now Get Bottom Cordinates
        ''''' AXIS LOC 3 ASSEMBLY
        d.Meta.AxisLoc(2) += d.Meta.iExtend(3)

        ' AxisLoc(2) now lies iExtend(3) below the top axis line and is the top edge of the data
        ' area. The bottom side uses iExtend(2). nt is the bottom-side cursor, and because it is
        ' Integer each fractional addition to it is rounded, with halves going to even.
        Dim nt As Integer

        ' Must bring down legend after bottom corners of axis 4 are set
        ' before 2nd axis (Reference Axis) and after the extend(3)
        Dim LegendLabelLayType As Integer
        LegendLabelLayType = d.Legend.Label.LayType
        ' LegendTop is built from the data-area top, the legend label margins for its layout type
        ' and a spacing factor from the legend font size. It is stored in Meta and not read again
        ' in this method.
        d.Meta.LegendTop = d.Meta.AxisLoc(2) + d.Legend.Label.MarginAbove(LegendLabelLayType) + d.Legend.Label.MarginBelow(LegendLabelLayType)
        d.Meta.LegendTop += AxisScaling.GetSpacingFactor(d.Legend.Label.Font.Size)

        ' This is the bottom edge of the data area. For example, AxisLoc(2)=120 and DataHeight=300
        ' give 420, and with iExtend(2)=6 the bottom axis line is recorded at 426, before any
        ' stroke width is added.
        d.Meta.AxisLoc(3) = d.Meta.AxisLoc(2) + d.PD.DataHeight
        nt = d.Meta.AxisLoc(3)
        nt += d.Meta.iExtend(2)
        d.Meta.AxisLineLoc(3) = nt

        If d.Axis(3).Line.Active <> 0 Then
            ' AxisLineLoc(3) was recorded before this half-width was added, so it is also the line
            ' centre. The order of the bottom side mirrors the top: line, ticks, reference label,
            ' axis label, borders, legend, titles.
            nt += d.Axis(3).Line.Group(0).Style.Width / 2.0
        End If
        MajorLen = GeometryMath.GetTickLength(d.Axis(3).TickMajor)
        MinorLen = GeometryMath.GetTickLength(d.Axis(3).TickMinor)
        d.Axis(3).DataTickLength = GeometryMath.GetTickLength(d.DataTick(3))
        'Add Tick Length
        nt += SpecialFunctions.Add(MajorLen, MinorLen, d.Axis(3).DataTickLength)
        'Measure Amount of Reference Label Taking up Space outside of Borders
        'Dont have to use MarginAbove(0) since the Extend(0) takes care of it
        With d.Axis(3)
            If .Ref.Active <> 0 Then
                If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
                    nt += .Ref.LabHeight
                Else
                    ' j is reused to hold the angle, since the border loop has finished with it.
                    ' The formula is the same as for the top reference label.
                    j = 90 - System.Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    nt += .Ref.LabWidth * GeometryMath.Cosine(j) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(j)
                End If
                nt += .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If
        End With
        'CALCULATE AXIS LABEL LOCATIONS 
        PlotFormFactory.LayoutTextLine(nt, d.Meta.AxisLabelLoc(3), e, d.Axis(3).Label)

        'BORDER
        For j = 0 To 3
            ' Forward order with MarginInside first, so BorderOrderHort(0) is laid out nearest the
            ' data.
            mk = d.BorderOrderHort(j)
            Select Case mk
                Case 0
                    ChartRenderer2.LayoutBorderStrip(nt, d.BorderDotHort.Active, d.BorderDotHort.Position, 1, d.BorderDotHort.MarginInside, d.BorderDotHort.LeftOrTop, d.BorderDotHort.Width, d.BorderDotHort.Frame.Group(0).Style.Width, d.BorderDotHort.MarginOutside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(nt, d.BorderDTraceHort.Active, d.BorderDTraceHort.Position, 1, d.BorderDTraceHort.MarginInside, d.BorderDTraceHort.LeftOrTop, d.BorderDTraceHort.Width, d.BorderDTraceHort.PlotFrame.Group(0).Style.Width, d.BorderDTraceHort.MarginOutside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(nt, d.BorderHistoHort.Active, d.BorderHistoHort.Position, 1, d.BorderHistoHort.MarginInside, d.BorderHistoHort.LeftOrTop, d.BorderHistoHort.Width, d.BorderHistoHort.PlotFrame.Group(0).Style.Width, d.BorderHistoHort.MarginOutside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(nt, d.BorderBoxHort, 1, d.PD.NumGroups)
            End Select
        Next j


        ' ********************** Legend Code *************************
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            ' Bottom outside strip codes are 3, 4 and 5, plus the bottom corners 15 and 16.
            Select Case d.Legend.Position
                Case 3, 4, 5, 15, 16
                    nt += d.Legend.Margin(2)
                    d.Legend.Top = nt
                    nt += d.Legend.Height + d.Legend.Margin(3)
            End Select
        End If

        ' Titles are the outermost bottom element, so after these calls nt holds the lowest
        ' laid-out position.
        PlotFormFactory.LayoutTextLine(nt, d.Meta.Title1(3), e, d.Labs.Title1(3))
        PlotFormFactory.LayoutTextLine(nt, d.Meta.Title2(3), e, d.Labs.Title2(3))

        ' iPlot(3) excludes the bottom page margin, and Bottom includes it.
        d.Meta.iPlot(3) = nt
        d.Meta.Bottom = nt + d.PD.Margin(3)

        ''''' AXIS LOC 0 ARRAY 
        d.Meta.AxisLoc(0) = d.PD.Margin(0)
        ' The horizontal pass restarts at the left page margin, and iPlot(0) is fixed there before
        ' anything is reserved.
        d.Meta.iPlot(0) = d.Meta.AxisLoc(0)

        Call PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.Title1(0), e, d.Labs.Title1(0))
        Call PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.Title2(0), e, d.Labs.Title2(0))

        ' ********************** Legend Code *************************
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            ' Left outside strip codes are 6, 7 and 8, plus the corners 13 and 15.
            Select Case d.Legend.Position
                Case 6, 7, 8, 13, 15
                    d.Meta.AxisLoc(0) += d.Legend.Margin(0)
                    d.Legend.Left = d.Meta.AxisLoc(0)
                    d.Meta.AxisLoc(0) += d.Legend.Width + d.Legend.Margin(1)
            End Select
        End If


        'BORDERS
        For j = 3 To 0 Step -1
            ' BorderOrderVert follows the same ordering rule as BorderOrderHort: index 0 sits
            ' nearest the data and index 3 is outermost.
            mk = d.BorderOrderVert(j)
            Select Case mk
                Case 0
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(0), d.BorderDotVert.Active, d.BorderDotVert.Position, 0, d.BorderDotVert.MarginOutside, d.BorderDotVert.LeftOrTop, d.BorderDotVert.Width, d.BorderDotVert.Frame.Group(0).Style.Width, d.BorderDotVert.MarginInside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(0), d.BorderDTraceVert.Active, d.BorderDTraceVert.Position, 0, d.BorderDTraceVert.MarginOutside, d.BorderDTraceVert.LeftOrTop, d.BorderDTraceVert.Width, d.BorderDTraceVert.PlotFrame.Group(0).Style.Width, d.BorderDTraceVert.MarginInside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(0), d.BorderHistoVert.Active, d.BorderHistoVert.Position, 0, d.BorderHistoVert.MarginOutside, d.BorderHistoVert.LeftOrTop, d.BorderHistoVert.Width, d.BorderHistoVert.PlotFrame.Group(0).Style.Width, d.BorderHistoVert.MarginInside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(d.Meta.AxisLoc(0), d.BorderBoxVert, 0, d.PD.NumGroups)
            End Select
        Next j

        ' The left axis label reserves space only when it has text and is active. A rotation entry
        ' of 3 is handled here by measuring the label. Its location is recorded after MarginAbove,
        ' and the cursor then advances by the measured width plus MarginBelow. Other rotations go
        ' through LayoutTextLine.
        If (Len(d.Axis(0).Label.Text) > 0 And d.Axis(0).Label.Active) Then
            Dim LabelLayType As Integer
            Dim jk As Integer
            Dim kj As Integer
            'Get Height of Label
            LabelLayType = d.Axis(0).Label.LayType
            If d.Axis(0).Label.Rotation(LabelLayType) = 3 Then
                ' The first output of MeasureTextLineRounded is the width, matching the names used
                ' in the later calls. Only the width is reserved across the horizontal pass.
                ChartRenderer2.MeasureTextLineRounded(d.Axis(0).Label, jk, kj, e)
                d.Meta.AxisLoc(0) += d.Axis(0).Label.MarginAbove(LabelLayType)
                d.Meta.AxisLabelLoc(0) = d.Meta.AxisLoc(0)

                d.Meta.AxisLoc(0) += jk + d.Axis(0).Label.MarginBelow(LabelLayType)

            Else
                PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.AxisLabelLoc(0), e, d.Axis(0).Label)
            End If
        End If


        ' For the side axes, ±90 degrees reserves LabHeight and 0 reserves LabWidth. Other angles
        ' use |rotation| directly, not 90 minus it as on the top and bottom. For example, -45
        ' gives j=45 and adds LabWidth*Cosine(45) + LabHeight/2*Sine(45).
        With d.Axis(0)
            If .Ref.Active <> 0 Then
                Dim LabelLayType As Integer
                LabelLayType = .Ref.Label.LayType
                If .Ref.Label.Rotation(LabelLayType) = 90 Then
                    d.Meta.AxisLoc(0) += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(LabelLayType) = -90 Then
                    d.Meta.AxisLoc(0) += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(LabelLayType) = 0 Then
                    d.Meta.AxisLoc(0) += .Ref.LabWidth
                Else
                    j = System.Math.Abs(.Ref.Label.Rotation(LabelLayType))
                    d.Meta.AxisLoc(0) += .Ref.LabWidth * GeometryMath.Cosine(j) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(j)
                End If
                d.Meta.AxisLoc(0) += .Ref.Label.MarginAbove(LabelLayType) + .Ref.Label.MarginBelow(LabelLayType)
            End If

        End With

        ' Tick depth is added inside the reference label, so the ticks lie nearest the axis line.
        MajorLen = GeometryMath.GetTickLength(d.Axis(0).TickMajor)
        MinorLen = GeometryMath.GetTickLength(d.Axis(0).TickMinor)
        d.Axis(0).DataTickLength = GeometryMath.GetTickLength(d.DataTick(0))
        'Add Tick Length
        d.Meta.AxisLoc(0) += SpecialFunctions.Add(MajorLen, MinorLen, d.Axis(0).DataTickLength)


        If d.Axis(0).Line.Active <> 0 Then
            d.Meta.AxisLoc(0) += d.Axis(0).Line.Group(0).Style.Width / 2
        End If

        ' This is the centre of the left axis line. The data area starts iExtend(0) further right.
        d.Meta.AxisLineLoc(0) = d.Meta.AxisLoc(0)
        'Axis 1
        d.Meta.AxisLoc(0) += d.Meta.iExtend(0)

        ' This is the right edge of the data area. For example, AxisLoc(0)=80 and DataWidth=500
        ' give 580, and with iExtend(1)=4 the right axis line sits at 584. k is Integer, so later
        ' fractional additions to it are rounded.
        d.Meta.AxisLoc(1) = d.Meta.AxisLoc(0) + d.PD.DataWidth
        k = d.Meta.AxisLoc(1)
        k += d.Meta.iExtend(1)
        d.Meta.AxisLineLoc(1) = k

        ' The right side adds tick depth before half the line width. Both amounts go into k after
        ' AxisLineLoc(1) has been recorded.
        MajorLen = GeometryMath.GetTickLength(d.Axis(1).TickMajor)
        MinorLen = GeometryMath.GetTickLength(d.Axis(1).TickMinor)
        d.Axis(1).DataTickLength = GeometryMath.GetTickLength(d.DataTick(1))
        'Add Tick Length
        k += SpecialFunctions.Add(MajorLen, MinorLen, d.Axis(1).DataTickLength)

        If d.Axis(1).Line.Active <> 0 Then
            k += d.Axis(1).Line.Group(0).Style.Width / 2
        End If

        ' Same angle rules as the left reference label, with i holding the angle.
        With d.Axis(1)
            If .Ref.Active <> 0 Then
                Dim LabelLayType As Integer
                LabelLayType = .Ref.Label.LayType
                If .Ref.Label.Rotation(LabelLayType) = 90 Then
                    k += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(LabelLayType) = -90 Then
                    k += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(LabelLayType) = 0 Then
                    k += .Ref.LabWidth
                Else
                    i = System.Math.Abs(.Ref.Label.Rotation(LabelLayType))
                    k += .Ref.LabWidth * GeometryMath.Cosine(i) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(i)
                End If
                k += .Ref.Label.MarginAbove(LabelLayType) + .Ref.Label.MarginBelow(LabelLayType)
            End If
        End With

        ' *********** LABELS *****************************************

        If (Len(d.Axis(1).Label.Text) > 0 And d.Axis(1).Label.Active) Then
            Dim LabelLayType As Integer
            Dim ijk As Integer
            Dim jik As Integer
            'Get Height of Label
            LabelLayType = d.Axis(1).Label.LayType
            If d.Axis(1).Label.Rotation(LabelLayType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(d.Axis(1).Label, ijk, jik, e)
                k += d.Axis(1).Label.MarginAbove(LabelLayType)
                d.Meta.AxisLabelLoc(1) = k
                k += ijk + d.Axis(1).Label.MarginBelow(LabelLayType)
            Else
                PlotFormFactory.LayoutTextLine(k, d.Meta.AxisLabelLoc(1), e, d.Axis(1).Label)
            End If
        End If

        'BORDER
        For j = 0 To 3
            ' Forward order with MarginInside first, mirroring the left-side loop.
            mk = d.BorderOrderVert(j)
            Select Case mk
                Case 0
                    ChartRenderer2.LayoutBorderStrip(k, d.BorderDotVert.Active, d.BorderDotVert.Position, 1, d.BorderDotVert.MarginInside, d.BorderDotVert.LeftOrTop, d.BorderDotVert.Width, d.BorderDotVert.Frame.Group(0).Style.Width, d.BorderDotVert.MarginOutside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(k, d.BorderDTraceVert.Active, d.BorderDTraceVert.Position, 1, d.BorderDTraceVert.MarginInside, d.BorderDTraceVert.LeftOrTop, d.BorderDTraceVert.Width, d.BorderDTraceVert.PlotFrame.Group(0).Style.Width, d.BorderDTraceVert.MarginOutside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(k, d.BorderHistoVert.Active, d.BorderHistoVert.Position, 1, d.BorderHistoVert.MarginInside, d.BorderHistoVert.LeftOrTop, d.BorderHistoVert.Width, d.BorderHistoVert.PlotFrame.Group(0).Style.Width, d.BorderHistoVert.MarginOutside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(k, d.BorderBoxVert, 1, d.PD.NumGroups)
            End Select
        Next j
        ' ********************** Legend Code *************************
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            ' Right outside strip codes are 9, 10 and 11, plus the corners 14 and 16.
            Select Case d.Legend.Position
                Case 9, 10, 11, 14, 16
                    k += d.Legend.Margin(0)
                    d.Legend.Left = k
                    k += d.Legend.Width + d.Legend.Margin(1)
            End Select
        End If

        ' Titles are the outermost right element, so k ends as the rightmost laid-out position.
        PlotFormFactory.LayoutTextLine(k, d.Meta.Title1(1), e, d.Labs.Title1(1))
        PlotFormFactory.LayoutTextLine(k, d.Meta.Title2(1), e, d.Labs.Title2(1))

        ' ********************** Legend Code *************************
        If d.Legend.ShowLegend <> 0 Then
            ' Code 12 centres the legend in the data area, whatever the Inside setting. For
            ' example, with AxisLoc(2)=100, AxisLoc(3)=400 and Height=100, i=300 and
            ' Top=100+(300-100)/2=200. A legend taller than the data area is pinned to the top
            ' edge, and the same rule is applied horizontally.
            If d.Legend.Position = 12 Then
                i = System.Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                If i > d.Legend.Height Then
                    d.Legend.Top = CInt(d.Meta.AxisLoc(2) + (i - d.Legend.Height) / 2)
                Else
                    d.Legend.Top = d.Meta.AxisLoc(2)
                End If
                j = System.Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
                If j > d.Legend.Width Then
                    d.Legend.Left = CInt(d.Meta.AxisLoc(0) + (j - d.Legend.Width) / 2)
                Else
                    d.Legend.Left = d.Meta.AxisLoc(0)
                End If

            End If
        End If

        'now set legend top and left
        If d.Legend.ShowLegend <> 0 Then
            ' With Inside=1, the legend is set against the inner face of its side, one margin in
            ' from the data edge: right for codes 9 to 11, top for 0 to 2, left for 6 to 8 and
            ' bottom for 3 to 5. Corner codes are not touched here.
            If d.Legend.Inside = 1 Then

                Select Case d.Legend.Position
                    Case 9, 10, 11
                        d.Legend.Left = d.Meta.AxisLoc(1) - d.Legend.Width - d.Legend.Margin(1)
                    Case 0, 1, 2
                        d.Legend.Top = d.Meta.AxisLoc(2) + d.Legend.Margin(2)
                    Case 6, 7, 8
                        d.Legend.Left = d.Meta.AxisLoc(0) + d.Legend.Margin(0)
                    Case 3, 4, 5
                        d.Legend.Top = d.Meta.AxisLoc(3) - d.Legend.Height - d.Legend.Margin(3)
                End Select
            End If

            ' This block sets the coordinate along the chosen side, for inside and outside
            ' legends. For the side codes, 6 and 9 align to the top, 7 and 10 centre, and 8 and 11
            ' align to the bottom. For the top and bottom codes, 0 and 3 align left, 1 and 4
            ' centre, and 2 and 5 align right.
            Select Case d.Legend.Position
                Case 6, 9
                    If d.Legend.Inside = 0 Then
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2) + d.Legend.Margin(2)
                    End If
                Case 7
                    j = System.Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                    If j > d.Legend.Height Then
                        d.Legend.Top = CInt(d.Meta.AxisLoc(2) + (j - d.Legend.Height) / 2)
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    End If
                Case 10
                    j = System.Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                    If j > d.Legend.Height Then
                        d.Legend.Top = CInt(d.Meta.AxisLoc(2) + (j - d.Legend.Height) / 2)
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    End If
                Case 8, 11
                    If d.Legend.Inside = 0 Then
                        j = System.Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                        If j > d.Legend.Height Then
                            ' When the data area is taller than the legend, AxisLoc(2)+(j-Height)
                            ' equals AxisLoc(3)-Height. For example, 100, 400 and Height=100 give
                            ' Top=300, so the legend's bottom meets the data edge with no margin.
                            d.Legend.Top = d.Meta.AxisLoc(2) + (j - d.Legend.Height)
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(2)
                        End If
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(3) - d.Legend.Height - d.Legend.Margin(3)
                    End If
                Case 0, 3
                    If d.Legend.Inside = 0 Then
                        d.Legend.Left = d.Meta.AxisLoc(0)
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(0) + d.Legend.Margin(0)
                    End If
                Case 1, 4
                    i = System.Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
                    If i > d.Legend.Width Then
                        d.Legend.Left = CInt(d.Meta.AxisLoc(0) + (i - d.Legend.Width) / 2)
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(0)
                    End If
                Case 2, 5
                    If d.Legend.Inside = 0 Then
                        i = System.Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
                        If i > d.Legend.Width Then
                            ' When the data area is wider than the legend, this gives
                            ' AxisLoc(1)-Width, so the legend's right edge meets the data edge.
                            d.Legend.Left = d.Meta.AxisLoc(0) + (i - d.Legend.Width)
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(0)
                        End If
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(1) - d.Legend.Margin(1) - d.Legend.Width
                    End If
            End Select
        End If

        ' The data edges lie iExtend inside the axis lines, so shifting by iExtend measures the
        ' legend from the lines instead. For example, inside code 1 gives Top =
        ' AxisLoc(2)+Margin(2)-iExtend(3) = AxisLineLoc(2)+Margin(2). Only the codes listed are
        ' shifted, and inside codes 6, 8, 9 and 11 keep their Left.
        If d.Legend.ShowLegend <> 0 Then
            If d.Legend.Inside = 1 Then
                Select Case d.Legend.Position
                    Case 9, 10, 11
                        Select Case d.Legend.Position
                            Case 10
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(1)
                        End Select
                    Case 6, 7, 8
                        Select Case d.Legend.Position
                            Case 7
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(0)
                        End Select
                    Case 0, 1, 2
                        Select Case d.Legend.Position
                            Case 2
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(3)
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(1)
                            Case 0
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(3)
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(0)
                            Case 1
                                d.Legend.Top = d.Legend.Top - d.Meta.iExtend(3)
                        End Select
                    Case 3, 4, 5
                        Select Case d.Legend.Position
                            Case 3
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(2)
                                d.Legend.Left = d.Legend.Left - d.Meta.iExtend(0)
                            Case 5
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(2)
                                d.Legend.Left = d.Legend.Left + d.Meta.iExtend(1)
                            Case 4
                                d.Legend.Top = d.Legend.Top + d.Meta.iExtend(2)
                        End Select
                End Select
            ElseIf d.Legend.Inside = 0 Then
                ' For outside legends, code 0 moves Left onto AxisLineLoc(0). Code 2 moves the
                ' right edge onto AxisLineLoc(1) when the data area is wider than the legend, and
                ' codes 6 and 8 do the same for the top and bottom lines.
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
            End If
        End If

        'make sure the axis labels don't get over written before drawing
        With d.Axis(0)
            Dim LiLayType As Integer
            Dim label_width As Integer
            Dim label_height As Integer
            LiLayType = .Label.LayType
            ' For a rotation-3 axis label, HortAlign picks the vertical anchor: 0 centres it on
            ' the top data edge, 1 on the midpoint and 2 on the bottom edge. For example, 100, 400
            ' and a height of 40 give 250-20=230 for case 1. Other HortAlign values leave
            ' VertPosition unchanged.
            If .Label.Rotation(LiLayType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(.Label, label_width, label_height, e)
                Select Case .Label.HortAlign(LiLayType)
                    Case 0
                        .Label.VertPosition(LiLayType) = CInt(d.Meta.AxisLoc(2) - label_height / 2)
                    Case 1
                        .Label.VertPosition(LiLayType) = CInt((d.Meta.AxisLoc(2) + d.Meta.AxisLoc(3)) / 2 - label_height / 2)
                    Case 2
                        .Label.VertPosition(LiLayType) = CInt(d.Meta.AxisLoc(3) - label_height / 2)
                End Select
            End If


        End With

        ' Same alignment rule for the right axis label, using the same data edges.
        With d.Axis(1)
            Dim LiLayType As Integer
            Dim label_width As Integer
            Dim label_height As Integer
            LiLayType = d.Axis(1).Label.LayType
            If d.Axis(1).Label.Rotation(LiLayType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(d.Axis(1).Label, label_width, label_height, e)
                Select Case d.Axis(1).Label.HortAlign(LiLayType)
                    Case 0
                        d.Axis(1).Label.VertPosition(LiLayType) = CInt(d.Meta.AxisLoc(2) - label_height / 2)
                    Case 1
                        d.Axis(1).Label.VertPosition(LiLayType) = CInt((d.Meta.AxisLoc(2) + d.Meta.AxisLoc(3)) / 2 - label_height / 2)
                    Case 2
                        d.Axis(1).Label.VertPosition(LiLayType) = CInt(d.Meta.AxisLoc(3) - label_height / 2)
                End Select
            End If

        End With

        ' RightEdge adds the right page margin to the outermost position, and iPlot(1) excludes
        ' that margin.
        d.Meta.RightEdge = k + d.PD.Margin(1)
        d.Meta.iPlot(1) = k

        ' The manual shifts are applied last, so they offset the final placement whatever the
        ' position code. Positive ShiftV moves the legend up, since Top grows downward, and
        ' positive ShiftH moves it right.
        d.Legend.Top = d.Legend.Top - d.Legend.ShiftV
        d.Legend.Left = d.Legend.Left + d.Legend.ShiftH

        '''''' EXACT UNRESTRICTED #'s 
        d.Meta.AxisExactLoc(0) = ChartRenderer2.ResolveAxisOffset(d.Axis(0).CrossesAxis, _
                                                         d.Axis(0).ScaleOpposite, d.Axis(0).LogBaseIdOpposite, _
                                                         d.Meta.AxisLineLoc(0), d.Meta.AxisLineLoc(1), _
                                                         d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))
        ' Each ResolveAxisOffset call is given its own axis line position first and the opposite
        ' line second. Axes 0 and 1 use the intercept and slope at XAxisIndex and axes 2 and 3
        ' those at YAxisIndex, matching the direction in which each axis line is positioned.
        d.Meta.AxisExactLoc(1) = ChartRenderer2.ResolveAxisOffset(d.Axis(1).CrossesAxis, _
                                                         d.Axis(1).ScaleOpposite, d.Axis(1).LogBaseIdOpposite, _
                                                         d.Meta.AxisLineLoc(1), d.Meta.AxisLineLoc(0), _
                                                         d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))
        d.Meta.AxisExactLoc(2) = ChartRenderer2.ResolveAxisOffset(d.Axis(2).CrossesAxis, _
                                                         d.Axis(2).ScaleOpposite, d.Axis(2).LogBaseIdOpposite, _
                                                         d.Meta.AxisLineLoc(2), d.Meta.AxisLineLoc(3), _
                                                         d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))
        d.Meta.AxisExactLoc(3) = ChartRenderer2.ResolveAxisOffset(d.Axis(3).CrossesAxis, _
                                                         d.Axis(3).ScaleOpposite, d.Axis(3).LogBaseIdOpposite, _
                                                         d.Meta.AxisLineLoc(3), d.Meta.AxisLineLoc(2), _
                                                         d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))


    End Sub

End Module
End Namespace
