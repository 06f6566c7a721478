' Computes the page layout of a plot: the data-area edges, axis line positions, title and label
' slots, border strips and legend position, all written back into d.Meta, d.Legend and the axis
' labels. The vertical pass runs first: it stacks items downward from the top margin (titles,
' outside legend, top borders, axis 2 labels and ticks), then adds the data height, then stacks
' the mirrored items below axis 3. The horizontal pass then does the same from the left margin to
' the right edge. Legend placement is finished only after both passes, because centred and inside
' positions need the final data-area edges. The last step reads d.Meta.Intercept and d.Meta.Slope,
' which nothing here assigns, to find where each axis crosses its opposite.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace Reporting
Partial Module AxisLabelRenderer

	' This subroutine locates the plot regions
    Public Sub LayoutPlotFrame(ByRef d As ProbPlotType, ByRef e As Drawing.Graphics)

        Dim i As Integer
        Dim theta As Integer
        Dim DirTick1 As Integer
        Dim DirTick2 As Integer
        Dim iBottom As Integer
        Dim iRight As Integer
        Dim pp As Integer
        Dim iHeight As Integer
        Dim iWidth As Integer
        Dim valign As Integer
        Dim halign As Integer
        Dim respace As Integer
        Dim At As String

        ' Copies each axis line's Active flag into d.Meta; the four assignments are independent,
        ' so their order does not matter.
        d.Meta.iAxisActive(2) = d.Axis(2).Line.Active
        d.Meta.iAxisActive(3) = d.Axis(3).Line.Active
        d.Meta.iAxisActive(0) = d.Axis(0).Line.Active
        d.Meta.iAxisActive(1) = d.Axis(1).Line.Active

        'Locate top of axis #2
        d.Meta.iPlot(2) = d.PlotData.Margin(2)
        ' d.Meta.AxisLoc(2) is the running top coordinate for the whole top stack. Every later top
        ' item is placed at its current value and then pushes it further down.
        d.Meta.AxisLoc(2) = d.PlotData.Margin(2)

        'Gain room for top titles of axis#2
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.Title1(2), e, d.Labs.Title1(2))
        ' Both title rows get the same running coordinate, so Title1 is laid out before Title2 and
        ' ends up farther from the plot.
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.Title2(2), e, d.Labs.Title2(2))


        If d.Legend.ShowLegend Then
            Select Case d.Legend.Position
                ' Codes 0, 1 and 2 and the corner codes 13 and 14 put the legend above the plot.
                ' Codes 13 and 14 also appear in the left and right lists below, so corner legends
                ' reserve space on two sides.
                Case 0, 1, 2, 13, 14
                    'Gain room for legend above
                    If d.Legend.Inside = 0 Then
                        ' An outside legend uses the margin above it, records its top at that
                        ' point, then reserves its height plus the margin below. For example,
                        ' AxisLoc(2) = 50 with Margin(2) = 5, Height = 40 and Margin(3) = 5 gives
                        ' Top = 55 and moves AxisLoc(2) to 100. An inside legend (Inside = 1)
                        ' reserves nothing here.
                        d.Meta.AxisLoc(2) += d.Legend.Margin(2)
                        d.Legend.Top = d.Meta.AxisLoc(2)
                        d.Meta.AxisLoc(2) += d.Legend.Height + d.Legend.Margin(3)
                    End If
            End Select
        End If

        'Gain room for top border
        For i = 3 To 0 Step -1
            Select Case d.BorderOrderHort(i)
                Case 0
                    ' On the top side the outside margin is passed before the inside margin, with
                    ' direction flag 0. The bottom calls swap the two margins and pass 1, which
                    ' matches the direction the coordinate travels.
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(2), d.BorderDotHort.Active, d.BorderDotHort.Position, 0, d.BorderDotHort.MarginOutside, d.BorderDotHort.LeftOrTop, d.BorderDotHort.Width, d.BorderDotHort.Frame.Group(0).Style.Width, d.BorderDotHort.MarginInside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(2), d.BorderDTraceHort.Active, d.BorderDTraceHort.Position, 0, d.BorderDTraceHort.MarginOutside, d.BorderDTraceHort.LeftOrTop, d.BorderDTraceHort.Width, d.BorderDTraceHort.PlotFrame.Group(0).Style.Width, d.BorderDTraceHort.MarginInside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(2), d.BorderHistoHort.Active, d.BorderHistoHort.Position, 0, d.BorderHistoHort.MarginOutside, d.BorderHistoHort.LeftOrTop, d.BorderHistoHort.Width, d.BorderHistoHort.PlotFrame.Group(0).Style.Width, d.BorderHistoHort.MarginInside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(d.Meta.AxisLoc(2), d.BorderBoxHort, 0, d.PlotData.NumGroups)
            End Select
        Next

        'Determine location of tick marks and tick mark labels axis(2) and numeric labels for axis(0) and axis(1)
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.AxisLabelLoc(2), e, d.Axis(2).Label)
        With d.Axis(2)
            If .Ref.Active Then
                ' For axis 2, theta = 90 - |rotation|, so an unrotated label adds only its height.
                ' With rotation 30, theta is 60, and a 40-wide, 10-high label adds 40*cos60 +
                ' 5*sin60, about 24 if GeometryMath takes degrees.
                If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
                    d.Meta.AxisLoc(2) += .Ref.LabHeight
                Else
                    theta = 90 - Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    d.Meta.AxisLoc(2) += .Ref.LabWidth * GeometryMath.Cosine(theta) + .Ref.LabHeight / 2 * GeometryMath.Sine(theta)
                End If
                d.Meta.AxisLoc(2) += .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If
        End With

        'Major plus inner ticks for axis#2
        DirTick1 = GeometryMath.GetTickLength(d.Axis(2).TickMajor)
        DirTick2 = GeometryMath.GetTickLength(d.Axis(2).TickMinor)
        ' DataTickLength is reset to zero before it goes to SpecialFunctions.Add, so no value from
        ' an earlier layout carries into this tick sum.
        d.Axis(2).DataTickLength = 0
        d.Meta.AxisLoc(2) += SpecialFunctions.Add(DirTick1, DirTick2, d.Axis(2).DataTickLength)
        ' Only half the axis line width is reserved, because the line is centred on AxisLineLoc.
        If d.Axis(2).Line.Active Then d.Meta.AxisLoc(2) += d.Axis(2).Line.Group(0).Style.Width / 2

        ' The axis line position is recorded before the extension gap iExtend(3) is added. The
        ' line therefore sits outside the data area, and AxisLoc(2) becomes the true top of the
        ' data area.
        d.Meta.AxisLineLoc(2) = d.Meta.AxisLoc(2)
        d.Meta.AxisLoc(2) += d.Meta.iExtend(3)

        'Gain room for the top inside set of tick mark labels
        d.Meta.LegendTop = d.Meta.AxisLoc(2) + d.Legend.Label.MarginAbove(d.Legend.Label.LayType) + d.Legend.Label.MarginBelow(d.Legend.Label.LayType)
        d.Meta.LegendTop += AxisScaling.GetSpacingFactor(d.Legend.Label.Font.Size)

        ' The bottom of the data area is its top plus the requested data height, e.g. 120 + 300 =
        ' 420. From here on, a local iBottom carries the running coordinate so that AxisLoc(3)
        ' stays fixed.
        d.Meta.AxisLoc(3) = d.Meta.AxisLoc(2) + d.PlotData.DataHeight
        iBottom = d.Meta.AxisLoc(3)

        'Gain room for beyond axis extensions
        iBottom += d.Meta.iExtend(2)
        ' The bottom axis line sits below the extension gap iExtend(2), mirroring the top, where
        ' the line sits above iExtend(3).
        d.Meta.AxisLineLoc(3) = iBottom

        'Gain room for base line and first set of ticks
        If d.Axis(3).Line.Active Then iBottom += d.Axis(3).Line.Group(0).Style.Width / 2

        'Determine whether the axis #3 labels are rotated or stacked
        DirTick1 = GeometryMath.GetTickLength(d.Axis(3).TickMajor)
        DirTick2 = GeometryMath.GetTickLength(d.Axis(3).TickMinor)
        d.Axis(3).DataTickLength = 0
        ' Below the plot the order is reversed from the top: line, then ticks, then numeric
        ' labels, then the axis title. Items stack outward from the data area.
        iBottom += SpecialFunctions.Add(DirTick1, DirTick2, d.Axis(3).DataTickLength)
        With d.Axis(3)
            If .Ref.Active Then
                If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
                    iBottom += .Ref.LabHeight
                Else
                    theta = 90 - Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    iBottom += .Ref.LabWidth * GeometryMath.Cosine(theta) + .Ref.LabHeight / 2 * GeometryMath.Sine(theta)
                End If
                iBottom += .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If
        End With

        PlotFormFactory.LayoutTextLine(iBottom, d.Meta.AxisLabelLoc(3), e, d.Axis(3).Label)

        For i = 0 To 3
            Select Case d.BorderOrderHort(i)
                Case 0
                    ChartRenderer2.LayoutBorderStrip(iBottom, d.BorderDotHort.Active, d.BorderDotHort.Position, 1, d.BorderDotHort.MarginInside, d.BorderDotHort.LeftOrTop, d.BorderDotHort.Width, d.BorderDotHort.Frame.Group(0).Style.Width, d.BorderDotHort.MarginOutside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(iBottom, d.BorderDTraceHort.Active, d.BorderDTraceHort.Position, 1, d.BorderDTraceHort.MarginInside, d.BorderDTraceHort.LeftOrTop, d.BorderDTraceHort.Width, d.BorderDTraceHort.PlotFrame.Group(0).Style.Width, d.BorderDTraceHort.MarginOutside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(iBottom, d.BorderHistoHort.Active, d.BorderHistoHort.Position, 1, d.BorderHistoHort.MarginInside, d.BorderHistoHort.LeftOrTop, d.BorderHistoHort.Width, d.BorderHistoHort.PlotFrame.Group(0).Style.Width, d.BorderHistoHort.MarginOutside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(iBottom, d.BorderBoxHort, 1, d.PlotData.NumGroups)
            End Select
        Next

        If d.Legend.ShowLegend Then
            Select Case d.Legend.Position
                ' Codes 3, 4, 5 and the corner codes 15 and 16 put the legend below the plot.
                Case 3, 4, 5, 15, 16
                    'Gain room for legend below
                    If d.Legend.Inside = 0 Then
                        iBottom += d.Legend.Margin(2)
                        d.Legend.Top = iBottom
                        iBottom += d.Legend.Height + d.Legend.Margin(3)
                    End If
            End Select
        End If

        PlotFormFactory.LayoutTextLine(iBottom, d.Meta.Title1(3), e, d.Labs.Title1(3))
        PlotFormFactory.LayoutTextLine(iBottom, d.Meta.Title2(3), e, d.Labs.Title2(3))

        'Locate bottom of axis #3
        d.Meta.iPlot(3) = iBottom
        ' iPlot(3) is the bottom of the laid-out content. d.Meta.Bottom adds the page margin below
        ' it.
        d.Meta.Bottom = iBottom + d.PlotData.Margin(3)

        'Locate left edge of axis#0
        d.Meta.AxisLoc(0) = d.PlotData.Margin(0)
        ' The horizontal pass starts at the left margin and uses d.Meta.AxisLoc(0) as its running
        ' coordinate, just as the top pass used AxisLoc(2).
        d.Meta.iPlot(0) = d.Meta.AxisLoc(0)

        'Gain room for left titles of axis#0
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.Title1(0), e, d.Labs.Title1(0))
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.Title2(0), e, d.Labs.Title2(0))

        If d.Legend.ShowLegend Then
            Select Case d.Legend.Position
                ' Codes 6, 7, 8 and the corner codes 13 and 15 put the legend on the left. Left
                ' placement uses Legend.Width, where top and bottom placement used Height.
                Case 6, 7, 8, 13, 15
                    'gain room for legend on left
                    If d.Legend.Inside = 0 Then
                        d.Meta.AxisLoc(0) += d.Legend.Margin(0)
                        d.Legend.Left = d.Meta.AxisLoc(0)
                        d.Meta.AxisLoc(0) += d.Legend.Width + d.Legend.Margin(1)
                    End If
            End Select
        End If

        'Gain room for left borders
        For i = 3 To 0 Step -1
            Select Case d.BorderOrderVert(i)
                Case 0
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(0), d.BorderDotVert.Active, d.BorderDotVert.Position, 0, d.BorderDotVert.MarginOutside, d.BorderDotVert.LeftOrTop, d.BorderDotVert.Width, d.BorderDotVert.Frame.Group(0).Style.Width, d.BorderDotVert.MarginInside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(0), d.BorderDTraceVert.Active, d.BorderDTraceVert.Position, 0, d.BorderDTraceVert.MarginOutside, d.BorderDTraceVert.LeftOrTop, d.BorderDTraceVert.Width, d.BorderDTraceVert.PlotFrame.Group(0).Style.Width, d.BorderDTraceVert.MarginInside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(d.Meta.AxisLoc(0), d.BorderHistoVert.Active, d.BorderHistoVert.Position, 0, d.BorderHistoVert.MarginOutside, d.BorderHistoVert.LeftOrTop, d.BorderHistoVert.Width, d.BorderHistoVert.PlotFrame.Group(0).Style.Width, d.BorderHistoVert.MarginInside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(d.Meta.AxisLoc(0), d.BorderBoxVert, 0, d.PlotData.NumGroups)
            End Select
        Next

        ' Len returns 0 for an empty or Nothing string, so an axis title with no text reserves no
        ' space even when Active is set.
        If (Len(d.Axis(0).Label.Text) > 0 And d.Axis(0).Label.Active) Then
            pp = d.Axis(0).Label.LayType       'Modify Layout to match document
            With d.Axis(0).Label
                ' When the rotation value is 3, the title's measured height is used as its
                ' horizontal extent. AxisLabelLoc(0) is set after the margin above, and the height
                ' plus the margin below is then reserved. Any other rotation value goes through
                ' the general text-line layout.
                If .Rotation(pp) = 3 Then
                    ChartRenderer2.MeasureTextLineRounded(d.Axis(0).Label, iHeight, iWidth, e)
                    d.Meta.AxisLoc(0) += .MarginAbove(pp)
                    d.Meta.AxisLabelLoc(0) = d.Meta.AxisLoc(0)
                    d.Meta.AxisLoc(0) += iHeight + .MarginBelow(pp)
                Else
                    PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.AxisLabelLoc(0), e, d.Axis(0).Label)
                End If
            End With
        End If

        'Find Major plus inner ticks for axis(0) above horizontal axis line
        With d.Axis(0)
            If .Ref.Active Then
                pp = .Ref.Label.LayType       'Modify Layout to match document
                ' For the vertical axes, theta is |rotation| itself. ±90 adds the label height, 0
                ' adds the label width, and other angles use the combined formula. At 45 degrees,
                ' a 40-wide, 10-high label adds about 40*0.707 + 5*0.707 ≈ 32.
                If .Ref.Label.Rotation(pp) = 90 Then
                    d.Meta.AxisLoc(0) += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(pp) = -90 Then
                    d.Meta.AxisLoc(0) += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(pp) = 0 Then
                    d.Meta.AxisLoc(0) += .Ref.LabWidth
                Else
                    theta = Math.Abs(.Ref.Label.Rotation(pp))
                    d.Meta.AxisLoc(0) += .Ref.LabWidth * GeometryMath.Cosine(theta) + .Ref.LabHeight / 2 * GeometryMath.Sine(theta)
                End If
                d.Meta.AxisLoc(0) += .Ref.Label.MarginAbove(pp) + .Ref.Label.MarginBelow(pp)
            End If
        End With

        'Major plus minor ticks for axis(0)
        DirTick1 = GeometryMath.GetTickLength(d.Axis(0).TickMajor)
        DirTick2 = GeometryMath.GetTickLength(d.Axis(0).TickMinor)
        d.Axis(0).DataTickLength = 0
        d.Meta.AxisLoc(0) += SpecialFunctions.Add(DirTick1, DirTick2, d.Axis(0).DataTickLength)
        If d.Axis(0).Line.Active Then d.Meta.AxisLoc(0) += d.Axis(0).Line.Group(0).Style.Width / 2

        d.Meta.AxisLineLoc(0) = d.Meta.AxisLoc(0)
        ' AxisLineLoc(0) is fixed before iExtend(0) is added, so the data area starts one
        ' extension gap to the right of the left axis line.
        d.Meta.AxisLoc(0) += d.Meta.iExtend(0)

        'Gain room for right edge of axis#1
        d.Meta.AxisLoc(1) = d.Meta.AxisLoc(0) + d.PlotData.DataWidth
        iRight = d.Meta.AxisLoc(1)
        'Gain room for beyond axis extensions
        iRight += d.Meta.iExtend(1)
        d.Meta.AxisLineLoc(1) = iRight

        'Find Major plus inner ticks for axis(1)
        DirTick1 = GeometryMath.GetTickLength(d.Axis(1).TickMajor)
        DirTick2 = GeometryMath.GetTickLength(d.Axis(1).TickMinor)
        d.Axis(1).DataTickLength = 0
        iRight += SpecialFunctions.Add(DirTick1, DirTick2, d.Axis(1).DataTickLength)
        ' The right side mirrors the left in reverse: extension, ticks, line half width, numeric
        ' labels, axis title, borders, legend, then titles, each moving farther from the plot.
        If d.Axis(1).Line.Active Then iRight += d.Axis(1).Line.Group(0).Style.Width / 2
        With d.Axis(1)
            If .Ref.Active Then
                pp = .Ref.Label.LayType       'Modify Layout to match document
                If .Ref.Label.Rotation(pp) = 90 Then
                    iRight += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(pp) = -90 Then
                    iRight += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(pp) = 0 Then
                    iRight += .Ref.LabWidth
                Else
                    theta = Math.Abs(.Ref.Label.Rotation(pp))
                    ' Same extent rule as the left axis. Rotated numeric labels widen the right
                    ' margin by LabWidth*cos(theta) + LabHeight/2*sin(theta).
                    iRight += .Ref.LabWidth * GeometryMath.Cosine(theta) + .Ref.LabHeight / 2 * GeometryMath.Sine(theta)
                End If
                iRight += .Ref.Label.MarginAbove(pp) + .Ref.Label.MarginBelow(pp)
            End If
        End With

        If (Len(d.Axis(1).Label.Text) > 0 And d.Axis(1).Label.Active) Then
            pp = d.Axis(1).Label.LayType       'Modify Layout to match document
            With d.Axis(1).Label
                ' The rotation-3 title measurement is rounded to whole units. AxisLabelLoc(1) is
                ' taken after the margin above, mirroring the left-side handling.
                If .Rotation(pp) = 3 Then
                    ChartRenderer2.MeasureTextLineRounded(d.Axis(1).Label, iHeight, iWidth, e)
                    iRight += .MarginAbove(pp)
                    d.Meta.AxisLabelLoc(1) = iRight
                    iRight += iHeight + .MarginBelow(pp)
                Else
                    PlotFormFactory.LayoutTextLine(iRight, d.Meta.AxisLabelLoc(1), e, d.Axis(1).Label)
                End If
            End With
        End If

        For i = 0 To 3
            Select Case d.BorderOrderVert(i)
                Case 0
                    ChartRenderer2.LayoutBorderStrip(iRight, d.BorderDotVert.Active, d.BorderDotVert.Position, 1, d.BorderDotVert.MarginInside, d.BorderDotVert.LeftOrTop, d.BorderDotVert.Width, d.BorderDotVert.Frame.Group(0).Style.Width, d.BorderDotVert.MarginOutside)
                Case 1
                    ChartRenderer2.LayoutBorderStrip(iRight, d.BorderDTraceVert.Active, d.BorderDTraceVert.Position, 1, d.BorderDTraceVert.MarginInside, d.BorderDTraceVert.LeftOrTop, d.BorderDTraceVert.Width, d.BorderDTraceVert.PlotFrame.Group(0).Style.Width, d.BorderDTraceVert.MarginOutside)
                Case 2
                    ChartRenderer2.LayoutBorderStrip(iRight, d.BorderHistoVert.Active, d.BorderHistoVert.Position, 1, d.BorderHistoVert.MarginInside, d.BorderHistoVert.LeftOrTop, d.BorderHistoVert.Width, d.BorderHistoVert.PlotFrame.Group(0).Style.Width, d.BorderHistoVert.MarginOutside)
                Case 3
                    ChartRenderer2.LayoutBorderBox(iRight, d.BorderBoxVert, 1, d.PlotData.NumGroups)
            End Select
        Next

        If d.Legend.ShowLegend Then
            Select Case d.Legend.Position
                ' Codes 9, 10, 11 and the corner codes 14 and 16 put the legend on the right.
                Case 9, 10, 11, 14, 16
                    'place legend on right
                    If d.Legend.Inside = 0 Then
                        iRight += d.Legend.Margin(0)
                        d.Legend.Left = iRight
                        iRight += d.Legend.Width + d.Legend.Margin(1)
                    End If
            End Select
        End If

        PlotFormFactory.LayoutTextLine(iRight, d.Meta.Title1(1), e, d.Labs.Title1(1))
        PlotFormFactory.LayoutTextLine(iRight, d.Meta.Title2(1), e, d.Labs.Title2(1))

        If d.Legend.ShowLegend Then
            ' Code 12 centres the legend over the data area whatever Inside says. Math.Abs keeps
            ' the span positive, and when the legend is larger than the span it is pinned to the
            ' top or left edge. For example, a top of 100, a bottom of 400 and Height 60 give Top
            ' = 100 + (300 - 60)/2 = 220.
            If d.Legend.Position = 12 Then
                'place legend on right in a box of rectangles
                valign = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                If valign > d.Legend.Height Then
                    d.Legend.Top = d.Meta.AxisLoc(2) + (valign - d.Legend.Height) / 2
                Else
                    d.Legend.Top = d.Meta.AxisLoc(2)
                End If
                halign = Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
                If halign > d.Legend.Width Then
                    d.Legend.Left = d.Meta.AxisLoc(0) + (halign - d.Legend.Width) / 2
                Else
                    d.Legend.Left = d.Meta.AxisLoc(0)
                End If
            End If
        End If
        If d.Legend.ShowLegend Then
            ' For inside legends, the edge facing the plot is pulled inward by the legend margin.
            ' Right and bottom placements subtract the legend's own size so that its far edge
            ' stays inside the data area.
            If d.Legend.Inside = 1 Then
                'update legend's inside location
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

            ' This step sets the coordinate along the side the legend sits on: 6/9 and 0/3 align
            ' to the start, 7/10 and 1/4 centre, 8/11 and 2/5 align to the end. Corner codes 13 to
            ' 16 keep the values set during the passes.
            Select Case d.Legend.Position
                Case 6, 9
                    If d.Legend.Inside = 0 Then
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2) + d.Legend.Margin(2)
                    End If
                Case 7
                    respace = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                    If respace > d.Legend.Height Then
                        d.Legend.Top = d.Meta.AxisLoc(2) + (respace - d.Legend.Height) / 2
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    End If
                Case 10
                    respace = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                    If respace > d.Legend.Height Then
                        d.Legend.Top = d.Meta.AxisLoc(2) + (respace - d.Legend.Height) / 2
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    End If
                Case 8, 11
                    If d.Legend.Inside = 0 Then
                        respace = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                        If respace > d.Legend.Height Then
                            ' End alignment adds the full slack instead of half. For example, a
                            ' span of 300 and Height 60 give Top = AxisLoc(2) + 240, which puts
                            ' the legend's bottom on AxisLoc(3).
                            d.Legend.Top = d.Meta.AxisLoc(2) + (respace - d.Legend.Height)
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
                    respace = Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
                    If respace > d.Legend.Width Then
                        d.Legend.Left = d.Meta.AxisLoc(0) + (respace - d.Legend.Width) / 2
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(0)
                    End If
                Case 2, 5
                    If d.Legend.Inside = 0 Then
                        respace = Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
                        If respace > d.Legend.Width Then
                            d.Legend.Left = d.Meta.AxisLoc(0) + (respace - d.Legend.Width)
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(0)
                        End If
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(1) - d.Legend.Margin(1) - d.Legend.Width
                    End If
            End Select

            ' The data-area edges lie one extension gap inside the axis lines. These shifts add or
            ' remove that gap, so an inside legend is measured from the axis line rather than from
            ' the data edge. For code 1, AxisLoc(2) + Margin(2) - iExtend(3) equals AxisLineLoc(2)
            ' + Margin(2).
            Select Case d.Legend.Inside
                Case 1
                    Select Case d.Legend.Position
                        Case 1
                            d.Legend.Top -= d.Meta.iExtend(3)
                        Case 4
                            d.Legend.Top += d.Meta.iExtend(2)
                        Case 10
                            d.Legend.Left += d.Meta.iExtend(1)
                        Case 7
                            d.Legend.Left -= d.Meta.iExtend(0)
                        Case 0
                            d.Legend.Left -= d.Meta.iExtend(0)
                            d.Legend.Top -= d.Meta.iExtend(3)
                        Case 2
                            d.Legend.Top -= d.Meta.iExtend(3)
                            d.Legend.Left += d.Meta.iExtend(1)
                        Case 3
                            d.Legend.Left -= d.Meta.iExtend(0)
                            d.Legend.Top += d.Meta.iExtend(2)
                        Case 5
                            d.Legend.Top += d.Meta.iExtend(2)
                            d.Legend.Left += d.Meta.iExtend(1)
                    End Select
            End Select
            ' The outside shifts likewise move a start- or end-aligned legend from the data edge
            ' to the axis line. For codes 2 and 5 the left edge becomes AxisLineLoc(1) - Width
            ' when the span exceeds the width.
            Select Case d.Legend.Inside
                Case 0
                    Select Case d.Legend.Position
                        Case 0, 3
                            d.Legend.Left -= d.Meta.iExtend(0)
                        Case 2, 5
                            d.Legend.Left += d.Meta.iExtend(1)
                        Case 6, 9
                            d.Legend.Top -= d.Meta.iExtend(3)
                        Case 8, 11
                            d.Legend.Top += d.Meta.iExtend(2)
                    End Select
            End Select
        End If
        'Locate extreme left group position for text right justified at left side
        'Note : Axis has been going from right to left, but x appears going from
        'left to right. ~ Confusing, eh!
        With d.Axis(0)
            pp = .Label.LayType
            ' A rotation-3 title on axis 0 gets a vertical position from HortAlign: 0 aligns with
            ' the data top, 1 with its middle, 2 with its bottom, each less half the measured
            ' extent. With a top of 100, a bottom of 400 and an extent of 80, the middle case
            ' gives 250 - 40 = 210.
            If .Label.Rotation(pp) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(.Label, iHeight, iWidth, e)
                Select Case .Label.HortAlign(pp)
                    Case 0
                        .Label.VertPosition(pp) = d.Meta.AxisLoc(2) - iWidth / 2
                    Case 1
                        .Label.VertPosition(pp) = (d.Meta.AxisLoc(2) + d.Meta.AxisLoc(3)) / 2 - iWidth / 2
                    Case 2
                        .Label.VertPosition(pp) = d.Meta.AxisLoc(3) - iWidth / 2
                End Select
            End If
        End With

        'Locate extreme right group position for text left justified at right side
        'See the note above.
        With d.Axis(1)
            pp = .Label.LayType
            If .Label.Rotation(pp) = 3 Then
                ' The measure call passes iWidth and iHeight in the opposite order from the axis 0
                ' block, so iHeight here holds the same measured quantity that iWidth held there.
                ChartRenderer2.MeasureTextLineRounded(.Label, iWidth, iHeight, e)
                Select Case .Label.HortAlign(pp)
                    Case 0
                        .Label.VertPosition(pp) = d.Meta.AxisLoc(2) - iHeight / 2
                    Case 1
                        .Label.VertPosition(pp) = (d.Meta.AxisLoc(2) + d.Meta.AxisLoc(3)) / 2 - iHeight / 2
                    Case 2
                        .Label.VertPosition(pp) = d.Meta.AxisLoc(3) - iHeight / 2
                End Select
            End If
        End With

        ' RightEdge adds the right page margin to the content edge, just as Bottom did for the
        ' vertical pass.
        d.Meta.RightEdge = iRight + d.PlotData.Margin(1)
        d.Meta.iPlot(1) = iRight

        ' The user shifts are applied last, after every placement rule above, and whether or not
        ' the legend is shown. A positive ShiftV moves the legend up and a positive ShiftH moves
        ' it right.
        d.Legend.Top = d.Legend.Top - d.Legend.ShiftV
        d.Legend.Left = d.Legend.Left + d.Legend.ShiftH

        ' The crossing values for axes 0 and 1 first pass through FormatPercentLabel using axis
        ' 3's probability distribution and shape. Axes 2 and 3 pass their CrossesAxis value
        ' directly.
        At = FormatPercentLabel(d.Axis(0).CrossesAxis, d.Axis(3).ProbDistribution, d.Axis(3).ProbShape)
        ' Each axis is resolved between its own line position and the opposite axis line. Axes 0
        ' and 1 use the XAxisIndex intercept and slope, and axes 2 and 3 use the YAxisIndex pair.
        ' This needs both passes complete, since it reads all four AxisLineLoc values.
        d.Meta.AxisExactLoc(0) = ChartRenderer2.ResolveAxisOffset(At, d.Axis(0).ScaleOpposite, d.Axis(0).LogBaseIdOpposite, d.Meta.AxisLineLoc(0), d.Meta.AxisLineLoc(1), d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))
        At = FormatPercentLabel(d.Axis(1).CrossesAxis, d.Axis(3).ProbDistribution, d.Axis(3).ProbShape)
        d.Meta.AxisExactLoc(1) = ChartRenderer2.ResolveAxisOffset(At, d.Axis(1).ScaleOpposite, d.Axis(1).LogBaseIdOpposite, d.Meta.AxisLineLoc(1), d.Meta.AxisLineLoc(0), d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))
        d.Meta.AxisExactLoc(2) = ChartRenderer2.ResolveAxisOffset(d.Axis(2).CrossesAxis, d.Axis(2).ScaleOpposite, d.Axis(2).LogBaseIdOpposite, d.Meta.AxisLineLoc(2), d.Meta.AxisLineLoc(3), d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))
        d.Meta.AxisExactLoc(3) = ChartRenderer2.ResolveAxisOffset(d.Axis(3).CrossesAxis, d.Axis(3).ScaleOpposite, d.Axis(3).LogBaseIdOpposite, d.Meta.AxisLineLoc(3), d.Meta.AxisLineLoc(2), d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))

    End Sub

End Module
End Namespace
