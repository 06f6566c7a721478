' Lays out a histogram's plot area by moving a pixel cursor inward from each page margin and
' storing each edge it reaches in hist.Meta. The top side is built downward from Margin(2):
' titles, an outside legend, border strips or boxes, the axis label, reference-line labels, tick
' lengths and half the axis line width, ending at AxisLoc(2), the top of the data region.
' AxisLoc(3) is that edge plus DataHeight, and the bottom side is then built outward in mirror
' order into iPlot(3) and Bottom. The left and right sides repeat this with DataWidth and no
' borders, ending in iPlot(1) and RightEdge. Only after all four data edges are fixed is the
' legend placed, ladder labels centred vertically, and each axis crossing resolved from the axis
' line locations.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Module HistogramAxis

    ''' <summary>
    ''' hist is updated in place: Meta edges, legend Top and Left, each axis's DataTickLength and
    ''' ladder label VertPosition. gr is only passed on for text measuring. Data width and height,
    ''' iExtend, legend size and reference label sizes are read here, so they must be set before the
    ''' call.
    ''' </summary>
    Public Sub LayoutPlotArea(ByRef hist As HistogramType, ByRef gr As System.Drawing.Graphics)


        ' i is the running cursor for the bottom and right sides, whose outer edge is stored only
        ' at the end. m and n hold major and minor tick lengths for the axis being laid out, j the
        ' current label layout type, and l a span used for centring.
        Dim j, i, m, n, k, l, iAboveX, iAbove10, iBelowX As Integer
        Dim iLeftLabWidth, iLeftLabHeight, iRightLabWidth, iRightLabHeight As Integer
        Dim iLeftLadderWidth, iLeftLadderHeight, iRightLadderWidth, iRightLadderHeight As Integer

        ' Indices 0 to 3 are left, right, top and bottom throughout, matching the order the sides
        ' are laid out below.
        hist.Meta.iAxisActive(2) = hist.Axis(2).Line.Active
        hist.Meta.iAxisActive(3) = hist.Axis(3).Line.Active
        hist.Meta.iAxisActive(0) = hist.Axis(0).Line.Active
        hist.Meta.iAxisActive(1) = hist.Axis(1).Line.Active

        ' iPlot(2) keeps the outer top edge, while AxisLoc(2) moves downward as each element is
        ' stacked.
        hist.Meta.iPlot(2) = hist.PlotDataSet.Margin(2)
        hist.Meta.AxisLoc(2) = hist.PlotDataSet.Margin(2)

        ' Titles are outermost. Each call gets the running top edge and the Meta slot that
        ' receives the title's position.
        PlotFormFactory.LayoutTextLine(hist.Meta.AxisLoc(2), hist.Meta.Title1(2), gr, hist.Labs.Title1(2))
        PlotFormFactory.LayoutTextLine(hist.Meta.AxisLoc(2), hist.Meta.Title2(2), gr, hist.Labs.Title2(2))

        ' Only an outside legend at positions 0, 1, 2, 13 or 14 reserves height at the top; any
        ' other position, or an inside legend, jumps past. Position 13 also reserves width on the
        ' left and 14 on the right, so they end up in a corner.
        If hist.Legend.ShowLegend <> 0 And hist.Legend.Inside = 0 Then
            Select Case hist.Legend.Position
                Case 0, 1, 2, 13, 14
                    ' just need to increase top edge by height of legend and margins
                Case Else
                    GoTo cont1
            End Select
            ' Example: an edge of 20, margins of 5 and 5 and a height of 30 give a Top of 25 and
            ' leave the edge at 60.
            hist.Meta.AxisLoc(2) = hist.Meta.AxisLoc(2) + hist.Legend.Margin(2)
            hist.Legend.Top = hist.Meta.AxisLoc(2)
            hist.Meta.AxisLoc(2) = hist.Meta.AxisLoc(2) + (hist.Legend.Height + hist.Legend.Margin(3))
        End If
cont1:

        'plot borders
        For k = 1 To 0 Step -1
            Dim iOrder As Integer
            ' The top walks the border order from index 1 to 0 and the bottom from 0 to 1, so the
            ' entry at index 0 is nearest the data on both sides. Order 0 is the dotted strip, 1
            ' the box, and any other value lays out nothing.
            iOrder = hist.BorderOrderHort(k)
            Select Case iOrder
                Case 0
                    ' Side 0 is the top. The outside margin is passed before the inside one here
                    ' and the reverse on the bottom, because this side is walked from the outside
                    ' toward the data.
                    ChartRenderer2.LayoutBorderStrip(hist.Meta.AxisLoc(2), hist.BorderDotHort.Active, hist.BorderDotHort.Position, 0, hist.BorderDotHort.MarginOutside, hist.BorderDotHort.LeftOrTop, hist.BorderDotHort.Width, hist.BorderDotHort.Frame.Group(0).Style.Width, hist.BorderDotHort.MarginInside)
                Case 1
                    ChartRenderer2.LayoutBorderBox(hist.Meta.AxisLoc(2), hist.BorderBoxHort, 0, hist.PlotDataSet.NumGroups)
            End Select

        Next

        ' The top axis label lands between the borders and the reference-line labels.
        PlotFormFactory.LayoutTextLine(hist.Meta.AxisLoc(2), hist.Meta.AxisLabelLoc(2), gr, hist.Axis(2).Label)

        'axis
        With hist.Axis(2)

            ' increase axis location by top reference line height
            With .Ref
                ' An active reference line reserves room for its label. Rotation 0 takes the label
                ' height; any other angle uses iAboveX = 90 - |rotation|. For example, a rotation
                ' of -30 gives 60 and adds LabWidth*Cosine(60) + LabHeight/2*Sine(60).
                If .Active <> 0 Then
                    If .Label.Rotation(.Label.LayType) = 0 Then
                        hist.Meta.AxisLoc(2) = hist.Meta.AxisLoc(2) + .LabHeight
                    Else
                        iAboveX = (90 - System.Math.Abs(.Label.Rotation(.Label.LayType)))
                        hist.Meta.AxisLoc(2) = hist.Meta.AxisLoc(2) + (.LabWidth * GeometryMath.Cosine(iAboveX) + .LabHeight / 2 * GeometryMath.Sine(iAboveX))

                    End If
                    ' Both label margins are reserved whatever the rotation.
                    hist.Meta.AxisLoc(2) = hist.Meta.AxisLoc(2) + (.Label.MarginAbove(.Label.LayType) + .Label.MarginBelow(.Label.LayType))
                End If
            End With
            ' get length of major and minor ticks
            m = GeometryMath.GetTickLength(hist.Axis(2).TickMajor)
            n = GeometryMath.GetTickLength(hist.Axis(2).TickMinor)

            ' DataTickLength is zeroed right before it is passed with both tick lengths, so a
            ' value from an earlier layout never carries into this pass.
            hist.Axis(2).DataTickLength = 0
            hist.Meta.AxisLoc(2) = hist.Meta.AxisLoc(2) + SpecialFunctions.Add(m, n, hist.Axis(2).DataTickLength)
            ' The half line width is added before AxisLineLoc(2) is stored, so the stored line
            ' location lies half a stroke inside the ticks.
            If (hist.Axis(2).Line.Active <> 0) Then hist.Meta.AxisLoc(2) = hist.Meta.AxisLoc(2) + hist.Axis(2).Line.Group(0).Style.Width / 2
            hist.Meta.AxisLineLoc(2) = hist.Meta.AxisLoc(2)

        End With

        ' iExtend(3) is the gap between the top axis line and the data region, so AxisLoc(2) =
        ' AxisLineLoc(2) + iExtend(3). This data edge is what legend placement and ladder centring
        ' use later.
        hist.Meta.AxisLoc(2) = hist.Meta.AxisLoc(2) + hist.Meta.iExtend(3)

        j = hist.Legend.Label.LayType
        ' LegendTop starts at the data edge and adds the legend label's margins and a spacing
        ' factor taken from its font size.
        hist.Meta.LegendTop = hist.Meta.AxisLoc(2) + hist.Legend.Label.MarginAbove(j) + hist.Legend.Label.MarginBelow(j)
        hist.Meta.LegendTop = hist.Meta.LegendTop + AxisScaling.GetSpacingFactor(hist.Legend.Label.Font.Size)

        ' The bottom data edge is fixed by the data height; for example, 120 plus 300 gives 420.
        ' From here i carries the bottom cursor outward.
        hist.Meta.AxisLoc(3) = hist.Meta.AxisLoc(2) + hist.PlotDataSet.DataHeight
        i = hist.Meta.AxisLoc(3)

        ' The bottom gap iExtend(2) comes before AxisLineLoc(3), mirroring the top, where the
        ' extension follows the line.
        i = i + hist.Meta.iExtend(2)

        hist.Meta.AxisLineLoc(3) = i

        ' The half stroke is added after the line location is stored, which is the mirror of the
        ' top side.
        If hist.Axis(3).Line.Active <> 0 Then i = i + hist.Axis(3).Line.Group(0).Style.Width / 2


        ' get axis throughs
        m = GeometryMath.GetTickLength(hist.Axis(3).TickMajor)
        n = GeometryMath.GetTickLength(hist.Axis(3).TickMinor)

        hist.Axis(3).DataTickLength = 0
        ' Ticks lie outside the bottom line, in the reverse of their order on the top side.
        i = i + SpecialFunctions.Add(m, n, hist.Axis(3).DataTickLength)

        ' increase bottom axis by bottom reference line
        With hist.Axis(3).Ref
            ' Same reservation as the top reference line, with iBelowX = 90 - |rotation| for
            ' angled labels.
            If .Active <> 0 Then
                If .Label.Rotation(.Label.LayType) = 0 Then
                    i = CInt(i + .LabHeight)
                Else
                    iBelowX = (90 - System.Math.Abs(.Label.Rotation(.Label.LayType)))
                    i = i + (.LabWidth * GeometryMath.Cosine(iBelowX) + .LabHeight / 2 * GeometryMath.Sine(iBelowX))

                End If
                i = i + (.Label.MarginAbove(.Label.LayType) + .Label.MarginBelow(.Label.LayType))
            End If
        End With
        'labels
        PlotFormFactory.LayoutTextLine(i, hist.Meta.AxisLabelLoc(3), gr, hist.Axis(3).Label)

        ' On the bottom the borders go from index 0 outward, with side argument 1.
        For k = 0 To 1
            Dim iOrder As Integer
            iOrder = hist.BorderOrderHort(k)
            Select Case iOrder
                Case 0
                    ' Inside margin first, because this side is walked away from the data.
                    ChartRenderer2.LayoutBorderStrip(i, hist.BorderDotHort.Active, hist.BorderDotHort.Position, 1, hist.BorderDotHort.MarginInside, hist.BorderDotHort.LeftOrTop, hist.BorderDotHort.Width, hist.BorderDotHort.Frame.Group(0).Style.Width, hist.BorderDotHort.MarginOutside)
                Case 1
                    ChartRenderer2.LayoutBorderBox(i, hist.BorderBoxHort, 1, hist.PlotDataSet.NumGroups)
            End Select

        Next

        ' An outside legend at positions 3, 4, 5, 15 or 16 reserves height below the bottom
        ' border; 15 and 16 also reserve width on the left or right.
        If hist.Legend.ShowLegend <> 0 And hist.Legend.Inside = 0 Then
            Select Case hist.Legend.Position
                Case 3, 4, 5, 15, 16
                    ' just need to increase bottom edge by height of legend and margins
                Case Else
                    GoTo cont2
            End Select
            i = i + hist.Legend.Margin(2)
            hist.Legend.Top = i
            i = i + (hist.Legend.Height + hist.Legend.Margin(3))
        End If
cont2:

        'titles


        PlotFormFactory.LayoutTextLine(i, hist.Meta.Title1(3), gr, hist.Labs.Title1(3))
        PlotFormFactory.LayoutTextLine(i, hist.Meta.Title2(3), gr, hist.Labs.Title2(3))

        ' iPlot(3) is the outer bottom of all content, and Bottom adds the page margin below it.
        hist.Meta.iPlot(3) = i
        hist.Meta.Bottom = i + hist.PlotDataSet.Margin(3)

        'L-----------------L------------------R--------------R----------R
        'L=left,R=right,Lo=loc,Lb=labloc, A=bLAnk>S1^=1

        'left axis plot area
        hist.Meta.AxisLoc(0) = hist.PlotDataSet.Margin(0) 'lo[L]
        ' The left side starts at the left page margin, and iPlot(0) keeps that outer edge.
        hist.Meta.iPlot(0) = hist.Meta.AxisLoc(0)

        PlotFormFactory.LayoutTextLine(hist.Meta.AxisLoc(0), hist.Meta.Title1(0), gr, hist.Labs.Title1(0))
        PlotFormFactory.LayoutTextLine(hist.Meta.AxisLoc(0), hist.Meta.Title2(0), gr, hist.Labs.Title2(0))

        ' Outside positions 6, 7, 8, 13 and 15 reserve the legend width on the left and set
        ' Legend.Left.
        If hist.Legend.ShowLegend <> 0 And hist.Legend.Inside = 0 Then
            Select Case hist.Legend.Position
                Case 6, 7, 8, 13, 15
                    ' increase left edge by width of legend
                Case Else
                    GoTo cont3
            End Select
            hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + hist.Legend.Margin(0)
            hist.Legend.Left = hist.Meta.AxisLoc(0)
            hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + (hist.Legend.Width + hist.Legend.Margin(1))
        End If
cont3:

        ' Rotation 3 marks a ladder label. Its measured width is reserved between the two margins,
        ' and AxisLabelLoc(0) is its left edge. Other rotations go through LayoutTextLine.
        If Len(hist.Axis(0).Label.Text) > 0 And hist.Axis(0).Label.Active Then
            j = hist.Axis(0).Label.LayType
            If (hist.Axis(0).Label.Rotation(j) = 3) Then 'ladder
                ChartRenderer2.MeasureTextLineRounded(hist.Axis(0).Label, iLeftLabWidth, iLeftLabHeight, gr)
                hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + hist.Axis(0).Label.MarginAbove(j)
                hist.Meta.AxisLabelLoc(0) = hist.Meta.AxisLoc(0)
                hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + (iLeftLabWidth + hist.Axis(0).Label.MarginBelow(j))
            Else
                PlotFormFactory.LayoutTextLine(hist.Meta.AxisLoc(0), hist.Meta.AxisLabelLoc(0), gr, hist.Axis(0).Label)
            End If
        End If

        With hist.Axis(0)

            With .Ref
                ' Left reference labels reserve horizontal extent. Rotation ±90 takes the height,
                ' 0 takes the width, and other angles use |rotation| itself, not 90 minus it as on
                ' the top and bottom.
                If .Active <> 0 Then
                    j = .Label.LayType
                    If .Label.Rotation(j) = 90 Then
                        hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + .LabHeight

                    ElseIf .Label.Rotation(j) = -90 Then
                        hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + .LabHeight

                    ElseIf .Label.Rotation(j) = 0 Then
                        hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + .LabWidth

                    Else 'angled
                        iAbove10 = System.Math.Abs(.Label.Rotation(j))
                        'increase left plot area by left reference line extension above edge
                        hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + (.LabWidth * GeometryMath.Cosine(iAbove10) + .LabHeight / 2 * GeometryMath.Sine(iAbove10))
                    End If
                    hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + (.Label.MarginAbove(j) + .Label.MarginBelow(j))
                End If
            End With

        End With


        m = GeometryMath.GetTickLength(hist.Axis(0).TickMajor)
        n = GeometryMath.GetTickLength(hist.Axis(0).TickMinor)

        hist.Axis(0).DataTickLength = 0
        ' Tick lengths are reserved before the half stroke, so AxisLineLoc(0) ends up half a
        ' stroke inside the ticks, as on the top.
        hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + SpecialFunctions.Add(m, n, hist.Axis(0).DataTickLength)

        If hist.Axis(0).Line.Active <> 0 Then hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + hist.Axis(0).Line.Group(0).Style.Width / 2
        hist.Meta.AxisLineLoc(0) = hist.Meta.AxisLoc(0)

        ' After the extension, AxisLoc(0) is the left data edge.
        hist.Meta.AxisLoc(0) = hist.Meta.AxisLoc(0) + hist.Meta.iExtend(0) 'increase location by extension

        'location of right oriented axis
        hist.Meta.AxisLoc(1) = hist.Meta.AxisLoc(0) + hist.PlotDataSet.DataWidth

        'right oriented plot area
        i = hist.Meta.AxisLoc(1)
        ' The right data edge, AxisLoc(1), is DataWidth past the left one. i then walks outward,
        ' starting with the right extension gap.
        i = i + hist.Meta.iExtend(1) 'increase location by extension
        ' The right line location is stored right after the extension, before ticks and the half
        ' stroke. Here ticks come before the half stroke, while the bottom adds the stroke first.
        hist.Meta.AxisLineLoc(1) = i

        m = GeometryMath.GetTickLength(hist.Axis(1).TickMajor)
        n = GeometryMath.GetTickLength(hist.Axis(1).TickMinor)

        hist.Axis(1).DataTickLength = 0
        i = i + SpecialFunctions.Add(m, n, hist.Axis(1).DataTickLength)

        ' CInt keeps the cursor whole after adding half of a possibly odd width.
        If hist.Axis(1).Line.Active <> 0 Then i = CInt(i + hist.Axis(1).Line.Group(0).Style.Width / 2)

        With hist.Axis(1)
            With .Ref
                ' Same horizontal-extent rules as the left reference label.
                If .Active <> 0 Then
                    j = .Label.LayType
                    If .Label.Rotation(j) = 90 Then
                        i = CInt(i + .LabHeight)

                    ElseIf .Label.Rotation(j) = -90 Then
                        i = CInt(i + .LabHeight)

                    ElseIf .Label.Rotation(j) = 0 Then
                        i = CInt(i + .LabWidth)

                    Else 'angled
                        iAbove10 = System.Math.Abs(.Label.Rotation(j))
                        'increase right plot area by right reference line extension
                        i = CInt(i + (.LabWidth * GeometryMath.Cosine(iAbove10) + .LabHeight / 2 * GeometryMath.Sine(iAbove10)))

                    End If
                    i = i + (.Label.MarginAbove(j) + .Label.MarginBelow(j))
                End If
            End With

        End With

        ' The ladder label goes outside the right reference labels, with AxisLabelLoc(1) at its
        ' left edge.
        If Len(hist.Axis(1).Label.Text) > 0 And hist.Axis(1).Label.Active Then
            j = hist.Axis(1).Label.LayType

            If (hist.Axis(1).Label.Rotation(j) = 3) Then 'ladder
                ChartRenderer2.MeasureTextLineRounded(hist.Axis(1).Label, iRightLabWidth, iRightLabHeight, gr)
                i = i + hist.Axis(1).Label.MarginAbove(j)
                hist.Meta.AxisLabelLoc(1) = i
                i = i + (iRightLabWidth + hist.Axis(1).Label.MarginBelow(j))
            Else
                PlotFormFactory.LayoutTextLine(i, hist.Meta.AxisLabelLoc(1), gr, hist.Axis(1).Label)
            End If
        End If

        ' Outside positions 9, 10, 11, 14 and 16 reserve the legend width at the far right and set
        ' Legend.Left.
        If hist.Legend.ShowLegend <> 0 And hist.Legend.Inside = 0 Then
            Select Case hist.Legend.Position
                Case 9, 10, 11, 14, 16
                    ' increase right edge by width of legend
                Case Else
                    GoTo cont4
            End Select
            i = i + hist.Legend.Margin(0)
            hist.Legend.Left = i
            i = i + (hist.Legend.Width + hist.Legend.Margin(1))
        End If
cont4:

        PlotFormFactory.LayoutTextLine(i, hist.Meta.Title1(1), gr, hist.Labs.Title1(1))
        PlotFormFactory.LayoutTextLine(i, hist.Meta.Title2(1), gr, hist.Labs.Title2(1))

        'now adjust axis locations set to center if necessary
        If hist.Legend.ShowLegend <> 0 And hist.Legend.Position = 12 Then
            ' Position 12 centres the legend on the data region in both directions, and no side
            ' reserved space for it. A legend larger than the span aligns to the top or left data
            ' edge instead. Example: edges of 100 and 400 and a height of 100 give a span of 300
            ' and a Top of 200.
            l = System.Math.Abs(hist.Meta.AxisLoc(3) - hist.Meta.AxisLoc(2))
            If l > hist.Legend.Height Then
                hist.Legend.Top = hist.Meta.AxisLoc(2) + (l - hist.Legend.Height) / 2
            Else
                hist.Legend.Top = hist.Meta.AxisLoc(2)
            End If

            ' Horizontal centring uses the same rule between the left and right data edges.
            l = System.Math.Abs(hist.Meta.AxisLoc(0) - hist.Meta.AxisLoc(1))
            If l > hist.Legend.Width Then
                hist.Legend.Left = hist.Meta.AxisLoc(0) + (l - hist.Legend.Width) / 2
            Else
                hist.Legend.Left = hist.Meta.AxisLoc(0)
            End If


        End If

        If hist.Legend.ShowLegend <> 0 Then
            ' An inside legend at a side-centre or corner position gets the coordinate across its
            ' side here, set inward from the data edge by the legend margin.
            If hist.Legend.Inside = 1 Then
                Select Case hist.Legend.Position
                    Case 9, 10, 11
                        hist.Legend.Left = hist.Meta.AxisLoc(1) - hist.Legend.Width - hist.Legend.Margin(1)
                    Case 0, 1, 2
                        hist.Legend.Top = hist.Meta.AxisLoc(2) + hist.Legend.Margin(2)
                    Case 6, 7, 8
                        hist.Legend.Left = hist.Meta.AxisLoc(0) + hist.Legend.Margin(0)
                    Case 3, 4, 5
                        hist.Legend.Top = hist.Meta.AxisLoc(3) - hist.Legend.Height - hist.Legend.Margin(3)
                End Select
            End If

            ' This sets the coordinate along the side. For outside positions 0 to 11, it is the
            ' one the space reservation did not set.
            Select Case hist.Legend.Position
                Case 6, 9
                    If hist.Legend.Inside = 0 Then
                        hist.Legend.Top = hist.Meta.AxisLoc(2)
                    Else
                        hist.Legend.Top = hist.Meta.AxisLoc(2) + hist.Legend.Margin(2)
                    End If
                Case 7
                    ' Positions 7 and 10 are centred vertically on the data region, whether inside
                    ' or outside.
                    l = System.Math.Abs(hist.Meta.AxisLoc(3) - hist.Meta.AxisLoc(2))
                    If l > hist.Legend.Height Then
                        hist.Legend.Top = hist.Meta.AxisLoc(2) + (l - hist.Legend.Height) / 2
                    Else
                        hist.Legend.Top = hist.Meta.AxisLoc(2)
                    End If
                Case 10
                    l = System.Math.Abs(hist.Meta.AxisLoc(3) - hist.Meta.AxisLoc(2))
                    If l > hist.Legend.Height Then
                        hist.Legend.Top = hist.Meta.AxisLoc(2) + (l - hist.Legend.Height) / 2
                    Else
                        hist.Legend.Top = hist.Meta.AxisLoc(2)
                    End If

                ' An outside legend here is bottom-aligned. For example, edges of 100 and 400 and
                ' a height of 80 give a Top of 320, so its bottom meets AxisLoc(3).
                Case 8, 11
                    If hist.Legend.Inside = 0 Then
                        l = System.Math.Abs(hist.Meta.AxisLoc(3) - hist.Meta.AxisLoc(2))
                        If l > hist.Legend.Height Then
                            hist.Legend.Top = hist.Meta.AxisLoc(2) + (l - hist.Legend.Height)
                        Else
                            hist.Legend.Top = hist.Meta.AxisLoc(2)
                        End If
                    Else
                        hist.Legend.Top = hist.Meta.AxisLoc(3) - hist.Legend.Height - hist.Legend.Margin(3)
                    End If
                ' Top and bottom left-hand positions align with the left data edge, plus the
                ' margin when inside.
                Case 0, 3
                    If hist.Legend.Inside = 0 Then
                        hist.Legend.Left = hist.Meta.AxisLoc(0)
                    Else
                        hist.Legend.Left = hist.Meta.AxisLoc(0) + hist.Legend.Margin(0)
                    End If
                Case 1, 4
                    l = System.Math.Abs(hist.Meta.AxisLoc(0) - hist.Meta.AxisLoc(1))
                    If l > hist.Legend.Width Then
                        hist.Legend.Left = hist.Meta.AxisLoc(0) + (l - hist.Legend.Width) / 2
                    Else
                        hist.Legend.Left = hist.Meta.AxisLoc(0)
                    End If
                ' When outside, Left = AxisLoc(0) + span - width, so the legend's right edge meets
                ' AxisLoc(1).
                Case 2, 5
                    If hist.Legend.Inside = 0 Then
                        l = System.Math.Abs(hist.Meta.AxisLoc(0) - hist.Meta.AxisLoc(1))
                        If l > hist.Legend.Width Then
                            hist.Legend.Left = hist.Meta.AxisLoc(0) + (l - hist.Legend.Width)
                        Else
                            hist.Legend.Left = hist.Meta.AxisLoc(0)
                        End If
                    Else
                        hist.Legend.Left = hist.Meta.AxisLoc(1) - hist.Legend.Margin(1) - hist.Legend.Width
                    End If
            End Select




            ' Edge-aligned legends are pushed out by the extension gap, so they line up with the
            ' axis lines instead of the data edges. Since AxisLoc(2) = AxisLineLoc(2) +
            ' iExtend(3), Top - iExtend(3) measures from the top axis line. Positions 0, 2, 3 and
            ' 5 are corners and move in both directions.
            Select Case hist.Legend.Inside
                Case 1
                    Select Case hist.Legend.Position
                        Case 1
                            hist.Legend.Top = hist.Legend.Top - hist.Meta.iExtend(3)
                        Case 4
                            hist.Legend.Top = hist.Legend.Top + hist.Meta.iExtend(2)
                        Case 10
                            hist.Legend.Left = hist.Legend.Left + hist.Meta.iExtend(1)
                        Case 7
                            hist.Legend.Left = hist.Legend.Left - hist.Meta.iExtend(0)
                        Case 0
                            hist.Legend.Left = hist.Legend.Left - hist.Meta.iExtend(0)
                            hist.Legend.Top = hist.Legend.Top - hist.Meta.iExtend(3)
                        Case 2
                            hist.Legend.Top = hist.Legend.Top - hist.Meta.iExtend(3)
                            hist.Legend.Left = hist.Legend.Left + hist.Meta.iExtend(1)
                        Case 3
                            hist.Legend.Left = hist.Legend.Left - hist.Meta.iExtend(0)
                            hist.Legend.Top = hist.Legend.Top + hist.Meta.iExtend(2)
                        Case 5
                            hist.Legend.Top = hist.Legend.Top + hist.Meta.iExtend(2)
                            hist.Legend.Left = hist.Legend.Left + hist.Meta.iExtend(1)
                    End Select


                ' An outside legend only shifts along its side, and only at the two end-aligned
                ' positions of each side.
                Case 0
                    Select Case hist.Legend.Position
                        Case 0, 3
                            hist.Legend.Left = hist.Legend.Left - hist.Meta.iExtend(0)
                        Case 2, 5
                            hist.Legend.Left = hist.Legend.Left + hist.Meta.iExtend(1)
                        Case 6, 9
                            hist.Legend.Top = hist.Legend.Top - hist.Meta.iExtend(3)
                        Case 8, 11
                            hist.Legend.Top = hist.Legend.Top + hist.Meta.iExtend(2)

                    End Select


            End Select
        End If

        'resets label locs for vert centered labels

        'end of left axis


        With hist.Axis(0).Label
            ' A ladder label is positioned vertically against the final data edges, which is why
            ' this comes after the whole layout.
            j = .LayType 'left is oriented horizontal
            If (.Rotation(j) = 3) Then 'ladder
                ChartRenderer2.MeasureTextLineRounded(hist.Axis(0).Label, iLeftLadderWidth, iLeftLadderHeight, gr)

                Select Case hist.Axis(0).Label.HortAlign(j)
                    Case 0
                        ' HortAlign 0, 1 and 2 centre the label on the top edge, the middle and
                        ' the bottom edge. Example: edges of 100 and 400 and a height of 40 give
                        ' 80, 230 and 380.
                        hist.Axis(0).Label.VertPosition(j) = CInt(hist.Meta.AxisLoc(2) - iLeftLadderHeight / 2)
                    Case 1
                        hist.Axis(0).Label.VertPosition(j) = CInt((hist.Meta.AxisLoc(2) + hist.Meta.AxisLoc(3)) / 2 - iLeftLadderHeight / 2)
                    Case 2
                        hist.Axis(0).Label.VertPosition(j) = CInt(hist.Meta.AxisLoc(3) - iLeftLadderHeight / 2)
                End Select
            End If
        End With

        'end of right axis
        With hist.Axis(1).Label
            j = .LayType
            If (.Rotation(j) = 3) Then 'ladder
                ChartRenderer2.MeasureTextLineRounded(hist.Axis(1).Label, iRightLadderWidth, iRightLadderHeight, gr)
                Select Case hist.Axis(1).Label.HortAlign(j)
                    Case 0
                        hist.Axis(1).Label.VertPosition(j) = CInt(hist.Meta.AxisLoc(2) - iRightLadderHeight / 2)
                    Case 1
                        hist.Axis(1).Label.VertPosition(j) = CInt((hist.Meta.AxisLoc(2) + hist.Meta.AxisLoc(3)) / 2 - iRightLadderHeight / 2)
                    Case 2
                        hist.Axis(1).Label.VertPosition(j) = CInt(hist.Meta.AxisLoc(3) - iRightLadderHeight / 2)
                End Select
            End If
        End With

        ' RightEdge is the outer right content edge plus the page margin, stored now that i has
        ' passed the right titles.
        hist.Meta.RightEdge = i + hist.PlotDataSet.Margin(1)
        hist.Meta.iPlot(1) = i


        ' Y grows downward here, so a positive ShiftV moves the legend up and a positive ShiftH
        ' moves it right.
        hist.Legend.Top = hist.Legend.Top - hist.Legend.ShiftV
        hist.Legend.Left = hist.Legend.Left + hist.Legend.ShiftH

        'axis crossings
        hist.Meta.AxisExactLoc(0) = ChartRenderer2.ResolveAxisOffset(hist.Axis(0).CrossesAxis, hist.Axis(0).ScaleOpposite, hist.Axis(0).LogBaseIdOpposite, hist.Meta.AxisLineLoc(0), hist.Meta.AxisLineLoc(1), hist.Meta.Intercept(hist.Meta.XAxisIndex), hist.Meta.Slope(hist.Meta.XAxisIndex))
        hist.Meta.AxisExactLoc(1) = ChartRenderer2.ResolveAxisOffset(hist.Axis(1).CrossesAxis, hist.Axis(1).ScaleOpposite, hist.Axis(1).LogBaseIdOpposite, hist.Meta.AxisLineLoc(1), hist.Meta.AxisLineLoc(0), hist.Meta.Intercept(hist.Meta.XAxisIndex), hist.Meta.Slope(hist.Meta.XAxisIndex))
        hist.Meta.AxisExactLoc(2) = ChartRenderer2.ResolveAxisOffset(hist.Axis(2).CrossesAxis, hist.Axis(2).ScaleOpposite, hist.Axis(2).LogBaseIdOpposite, hist.Meta.AxisLineLoc(2), hist.Meta.AxisLineLoc(3), hist.Meta.Intercept(hist.Meta.YAxisIndex), hist.Meta.Slope(hist.Meta.YAxisIndex))
        hist.Meta.AxisExactLoc(3) = ChartRenderer2.ResolveAxisOffset(hist.Axis(3).CrossesAxis, hist.Axis(3).ScaleOpposite, hist.Axis(3).LogBaseIdOpposite, hist.Meta.AxisLineLoc(3), hist.Meta.AxisLineLoc(2), hist.Meta.Intercept(hist.Meta.YAxisIndex), hist.Meta.Slope(hist.Meta.YAxisIndex))

    End Sub

End Module
End Namespace
