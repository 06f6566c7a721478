' Computes the pixel layout of a contour plot by walking from each page margin toward the data
' area and then beyond it. Each pass stacks titles, legends, axis labels, reference tick labels,
' tick marks and half the axis line width in a fixed order. The vertical pass runs first: a cursor
' descends from the top margin to the plot top, the plot bottom is that plus DataHeight, and a
' second cursor continues down to the page bottom. The horizontal pass repeats this from the left
' margin, through DataWidth, to the right edge. Legend alignment, inside legends, rotated side
' labels and exact axis crossings need all four plot edges, so they are resolved last, and every
' result is written back into d.
Namespace Reporting
Partial Module ContourRenderer

#Region "Contour Plot"

    ''' <summary>
    ''' Lays out one plot in place. ByRef d lets every stored position reach the caller even if
    ''' ContourPlotType is a value type. Indices 0, 1, 2 and 3 of AxisLoc, AxisLineLoc, iPlot and
    ''' PlotData.Margin mean left, right, top and bottom, as the passes below use them. Legend Width
    ''' and Height and the gradient legend's Width and LabelMaxLength are only read here, so they
    ''' must already hold measured sizes; g is used only for text measurement.
    ''' </summary>
    Friend Sub LayoutPlotArea(ByRef d As ContourPlotType, ByRef g As System.Drawing.Graphics)
        'Set variables to hold the axis locations

        Dim j As Integer
        ' Starts at zero and is filled only when the gradient legend title is shown, so a hidden
        ' title adds no width.
        Dim titleHeight As Integer
        ' Starts at zero and is filled only when gradient legend labels are shown.
        Dim labelMaxWidth As Integer

        ' Copies each axis line's Active flag into Meta alongside the other layout results; the
        ' four copies are independent, so their order does not matter.
        d.Meta.iAxisActive(2) = d.Axis(2).Line.Active
        d.Meta.iAxisActive(3) = d.Axis(3).Line.Active
        d.Meta.iAxisActive(0) = d.Axis(0).Line.Active
        d.Meta.iAxisActive(1) = d.Axis(1).Line.Active

        'Set plot array variable
        d.Meta.iPlot(2) = d.PlotData.Margin(2)
        ' AxisLoc(2) is the running vertical cursor for the top side and moves down from the top
        ' margin; iPlot(2) keeps the outer top edge while the cursor moves on.
        d.Meta.AxisLoc(2) = d.PlotData.Margin(2)

        'Set top titles location
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.Title1(2), g, d.Labs.Title1(2))
        ' Titles are laid out before anything else on this side, so Title1 and then Title2 sit
        ' outermost.
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.Title2(2), g, d.Labs.Title2(2))

        'Move below a legend placed above the plot
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            Select Case d.Legend.Position
                Case 0, 1, 2, 13, 14
                    d.Meta.AxisLoc(2) = d.Meta.AxisLoc(2) + d.Legend.Margin(2)
                    d.Legend.Top = d.Meta.AxisLoc(2)
                    ' Example: cursor 40, Margin(2) 5, Height 60 and Margin(3) 8 give Legend.Top
                    ' 45 and a cursor of 113.
                    d.Meta.AxisLoc(2) = d.Meta.AxisLoc(2) + (d.Legend.Height + d.Legend.Margin(3))
            End Select
        End If

        ' The top axis label comes after any legend band, so it sits between the legend and the
        ' plot.
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(2), d.Meta.AxisLabelLoc(2), g, d.Axis(2).Label)

        'Increment past top reference tick labels
        With d.Axis(2)
            If .Ref.Active Then
                ' At rotation 0 the reference labels stand upright, so the height they need is
                ' just LabHeight.
                If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
                    d.Meta.AxisLoc(2) = CInt(d.Meta.AxisLoc(2) + .Ref.LabHeight)
                Else
                    ' For other rotations the vertical extent is LabWidth times the cosine plus
                    ' half LabHeight times the sine of 90 minus the absolute rotation. At rotation
                    ' 90 or -90 that angle is 0, where cosine is 1 and sine is 0, so the extent is
                    ' exactly LabWidth.
                    Dim topAngle As Integer = 90 - Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    d.Meta.AxisLoc(2) = CInt(d.Meta.AxisLoc(2) + (.Ref.LabWidth * GeometryMath.Cosine(topAngle) + .Ref.LabHeight / 2 * GeometryMath.Sine(topAngle)))
                End If
                ' The reference label margins are added whatever the rotation, but only when
                ' reference labels are active.
                d.Meta.AxisLoc(2) = d.Meta.AxisLoc(2) + (.Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType))
            End If
        End With

        'Move Axis loc below the top tick marks
        Dim iMaj As Integer = GeometryMath.GetTickLength(d.Axis(2).TickMajor)
        Dim iMin As Integer = GeometryMath.GetTickLength(d.Axis(2).TickMinor)
        ' DataTickLength is zeroed before the tick allowance is combined, so no value from an
        ' earlier layout carries into the result of SpecialFunctions.Add.
        d.Axis(2).DataTickLength = 0
        d.Meta.AxisLoc(2) = d.Meta.AxisLoc(2) + SpecialFunctions.Add(iMaj, iMin, d.Axis(2).DataTickLength)

        'Move Axis line to avoid overstriking line and tic marks
        If d.Axis(2).Line.Active Then
            ' Adds half the line's stroke so a thick axis line does not overstrike the ticks. CInt
            ' rounds halves to even, so width 3 adds 2 (from 1.5) and width 5 also adds 2 (from
            ' 2.5).
            d.Meta.AxisLoc(2) = CInt(d.Meta.AxisLoc(2) + d.Axis(2).Line.Group(0).Style.Width / 2)
        End If

        'Store final location of the top axis
        d.Meta.AxisLineLoc(2) = d.Meta.AxisLoc(2)

        'Compute location of top of the plot area
        d.Meta.AxisLoc(2) = d.Meta.AxisLoc(2) + d.Meta.iExtend(3)

        'Store the location of the top of the legend
        j = d.Legend.Label.LayType
        ' The legend label top is measured from the plot top, which already includes the top
        ' extension, plus the legend label margins for its layout type.
        d.Meta.LegendTop = d.Meta.AxisLoc(2) + d.Legend.Label.MarginAbove(j) + d.Legend.Label.MarginBelow(j)
        ' Adds a font-size-dependent spacing from AxisScaling on top of the margins.
        d.Meta.LegendTop = d.Meta.LegendTop + AxisScaling.GetSpacingFactor(d.Legend.Label.Font.Size)

        'Compute location of the bottom of the plot area
        d.Meta.AxisLoc(3) = d.Meta.AxisLoc(2) + d.PlotData.DataHeight

        'Move Axis loc to bottom of plot
        Dim y As Integer
        ' y is the running cursor for the bottom side, moving down from the plot bottom. It
        ' repeats the top side's steps in reverse order: extension, axis line, ticks, reference
        ' labels, axis label, legend and titles.
        y = d.Meta.AxisLoc(3)
        ' The gap below the plot uses iExtend(2) and the gap above it uses iExtend(3). The legend
        ' extension adjustments further down use the same pairing, so changing one requires
        ' changing the other.
        y = y + d.Meta.iExtend(2)

        'Store location of final horizontal axis line
        d.Meta.AxisLineLoc(3) = y

        ' The half stroke is added after AxisLineLoc(3) is stored. At the top it is added before
        ' AxisLineLoc(2) is stored, so on both sides half a stroke lies between the stored line
        ' position and the ticks.
        If d.Axis(3).Line.Active Then
            y = CInt(y + d.Axis(3).Line.Group(0).Style.Width / 2)
        End If

        'Move Axis label location variable to avoid tick marks and reference labels
        iMaj = GeometryMath.GetTickLength(d.Axis(3).TickMajor)
        iMin = GeometryMath.GetTickLength(d.Axis(3).TickMinor)
        d.Axis(3).DataTickLength = 0
        ' The data tick length is zeroed just above, so only the major and minor tick lengths
        ' shape this step.
        y = y + SpecialFunctions.Add(iMaj, iMin, d.Axis(3).DataTickLength)

        With d.Axis(3)
            If .Ref.Active Then
                ' The bottom reference labels use the same extent rule as the top ones: LabHeight
                ' at rotation 0, otherwise the cosine and sine mix of 90 minus the absolute
                ' rotation.
                If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
                    y = CInt(y + .Ref.LabHeight)
                Else
                    Dim bottomAngle As Integer = 90 - Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    y = CInt(y + (.Ref.LabWidth * GeometryMath.Cosine(bottomAngle) + .Ref.LabHeight / 2 * GeometryMath.Sine(bottomAngle)))
                End If
                y = y + (.Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType))
            End If
        End With

        ' The bottom axis label follows the ticks and reference labels, so it sits below them.
        PlotFormFactory.LayoutTextLine(y, d.Meta.AxisLabelLoc(3), g, d.Axis(3).Label)

        'Move below a legend placed under the plot
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            ' Outside legends in positions 3, 4, 5, 15 or 16 take a band below the plot, with the
            ' same margin, top and height steps as the band above it.
            Select Case d.Legend.Position
                Case 3, 4, 5, 15, 16
                    y = y + d.Legend.Margin(2)
                    d.Legend.Top = y
                    y = y + (d.Legend.Height + d.Legend.Margin(3))
            End Select
        End If

        ' The bottom titles are placed last on this side, so they are outermost.
        PlotFormFactory.LayoutTextLine(y, d.Meta.Title1(3), g, d.Labs.Title1(3))
        PlotFormFactory.LayoutTextLine(y, d.Meta.Title2(3), g, d.Labs.Title2(3))

        'Compute location of the bottom of the whole plot
        d.Meta.iPlot(3) = y
        ' iPlot(3) keeps the outer bottom edge of the content; Bottom adds the bottom page margin
        ' to give the total height.
        d.Meta.Bottom = y + d.PlotData.Margin(3)

        '****************************************************************************
        'Find out how wide the left-side labels are.

        'Set left title and label location
        d.Meta.AxisLoc(0) = d.PlotData.Margin(0)
        ' AxisLoc(0) is now the running horizontal cursor, moving right from the left margin;
        ' iPlot(0) keeps that outer left edge.
        d.Meta.iPlot(0) = d.Meta.AxisLoc(0)
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.Title1(0), g, d.Labs.Title1(0))
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.Title2(0), g, d.Labs.Title2(0))

        'Move to the right of the gradient legend if it is on the left
        If d.GradientLegend.ShowGradientLegend And d.ShowGradientFill Then
            If d.GradientLegend.Location = 1 Then
                If d.GradientLegend.ShowTitle Then
                    ' The title's measured height, not its width, is what it adds to the
                    ' horizontal run.
                    titleHeight = PlotFormFactory.MeasureTextHeight(0, d.GradientLegend.Title, g)
                End If
                If d.GradientLegend.ShowLabels Then
                    labelMaxWidth = CInt(d.GradientLegend.LabelMaxLength)
                End If

                ' Parts whose location is 1 are stacked before the colour bar and parts whose
                ' location is 0 after it. From the outside in, the order is title(1), labels(1),
                ' bar, labels(0), title(0).
                If d.GradientLegend.ShowTitle And d.GradientLegend.TitleLocation = 1 Then
                    d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + d.GradientLegend.MarginTitle
                    d.GradientLegend.TitleLeft = d.Meta.AxisLoc(0)
                    d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + (titleHeight + d.GradientLegend.TitleRightMargin)
                End If

                If d.GradientLegend.ShowLabels And d.GradientLegend.LabelLocation = 1 Then
                    d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + d.GradientLegend.MarginTickLabels
                    d.GradientLegend.LabelLeft = d.Meta.AxisLoc(0)
                    d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + (labelMaxWidth + d.GradientLegend.LabelRightMargin)
                End If

                d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + d.GradientLegend.MarginInside
                ' The colour bar's Left is pinned after MarginInside; the cursor then skips the
                ' bar width plus MarginOutside.
                d.GradientLegend.Left = d.Meta.AxisLoc(0)
                d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + (d.GradientLegend.Width + d.GradientLegend.MarginOutside)

                If d.GradientLegend.ShowLabels And d.GradientLegend.LabelLocation = 0 Then
                    d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + d.GradientLegend.MarginTickLabels
                    d.GradientLegend.LabelLeft = d.Meta.AxisLoc(0)
                    d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + (labelMaxWidth + d.GradientLegend.LabelRightMargin)
                End If

                If d.GradientLegend.ShowTitle And d.GradientLegend.TitleLocation = 0 Then
                    d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + d.GradientLegend.MarginTitle
                    d.GradientLegend.TitleLeft = d.Meta.AxisLoc(0)
                    d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + (titleHeight + d.GradientLegend.TitleRightMargin)
                End If
            End If
        End If

        'Move to the right of a legend placed left of the plot
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            Select Case d.Legend.Position
                Case 6, 7, 8, 13, 15
                    d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + d.Legend.Margin(0)
                    d.Legend.Left = d.Meta.AxisLoc(0)
                    d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + (d.Legend.Width + d.Legend.Margin(1))
            End Select
        End If

        'Increment loc past left labels
        If Len(d.Axis(0).Label.Text) > 0 And d.Axis(0).Label.Active Then
            j = d.Axis(0).Label.LayType
            ' For rotation value 3 the label is measured and its width is added horizontally, with
            ' AxisLabelLoc(0) recording its left edge after MarginAbove. Other rotations go
            ' through LayoutTextLine.
            If d.Axis(0).Label.Rotation(j) = 3 Then
                Dim AxisLabelWidth As Integer
                Dim AxisLabelHeight As Integer
                ChartRenderer2.MeasureTextLineRounded(d.Axis(0).Label, AxisLabelWidth, AxisLabelHeight, g)
                d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + d.Axis(0).Label.MarginAbove(j)
                d.Meta.AxisLabelLoc(0) = d.Meta.AxisLoc(0)
                d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + (AxisLabelWidth + d.Axis(0).Label.MarginBelow(j))
            Else
                PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(0), d.Meta.AxisLabelLoc(0), g, d.Axis(0).Label)
            End If
        End If

        'Increment past left reference tick labels
        With d.Axis(0)
            If .Ref.Active Then
                j = .Ref.Label.LayType
                ' For side axes the horizontal extent is needed. At ±90 that is LabHeight and at 0
                ' it is LabWidth.
                If .Ref.Label.Rotation(j) = 90 Then
                    d.Meta.AxisLoc(0) = CInt(d.Meta.AxisLoc(0) + .Ref.LabHeight)
                ElseIf .Ref.Label.Rotation(j) = -90 Then
                    d.Meta.AxisLoc(0) = CInt(d.Meta.AxisLoc(0) + .Ref.LabHeight)
                ElseIf .Ref.Label.Rotation(j) = 0 Then
                    d.Meta.AxisLoc(0) = CInt(d.Meta.AxisLoc(0) + .Ref.LabWidth)
                Else
                    Dim gAngle As Integer
                    gAngle = Math.Abs(.Ref.Label.Rotation(j))
                    ' Other angles use the absolute rotation directly, without taking it from 90
                    ' as the top and bottom axes do. Rotation 0 would give LabWidth by this
                    ' formula too, which matches the explicit branch above.
                    d.Meta.AxisLoc(0) = CInt(d.Meta.AxisLoc(0) + (.Ref.LabWidth * GeometryMath.Cosine(gAngle) + .Ref.LabHeight / 2 * GeometryMath.Sine(gAngle)))
                End If
                d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + (.Ref.Label.MarginAbove(j) + .Ref.Label.MarginBelow(j))
            End If
        End With

        'Move Axis location variable to avoid tick marks
        iMaj = GeometryMath.GetTickLength(d.Axis(0).TickMajor)
        iMin = GeometryMath.GetTickLength(d.Axis(0).TickMinor)
        d.Axis(0).DataTickLength = 0
        ' The tick allowance again starts from a zeroed DataTickLength.
        d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + SpecialFunctions.Add(iMaj, iMin, d.Axis(0).DataTickLength)

        'Move Axis line to avoid overstriking line and tick marks
        If d.Axis(0).Line.Active Then
            ' The stored left axis line sits half a stroke clear of the ticks, as the top line
            ' does.
            d.Meta.AxisLoc(0) = CInt(d.Meta.AxisLoc(0) + d.Axis(0).Line.Group(0).Style.Width / 2)
        End If

        'Store location of final left vertical axis line
        d.Meta.AxisLineLoc(0) = d.Meta.AxisLoc(0)

        ' The plot area's left edge is the axis line plus the left extension, iExtend(0).
        d.Meta.AxisLoc(0) = d.Meta.AxisLoc(0) + d.Meta.iExtend(0)

        'Compute the location of the right side of the plot area
        d.Meta.AxisLoc(1) = d.Meta.AxisLoc(0) + d.PlotData.DataWidth
        Dim i As Integer
        ' i is the running cursor for the right side, starting at the plot's right edge. It
        ' mirrors the left side in reverse, from the extension out to the titles.
        i = d.Meta.AxisLoc(1)
        i = i + d.Meta.iExtend(1)

        'Save location of final vertical axis line
        d.Meta.AxisLineLoc(1) = i

        'Compute length of longest tick
        iMaj = GeometryMath.GetTickLength(d.Axis(1).TickMajor)
        iMin = GeometryMath.GetTickLength(d.Axis(1).TickMinor)
        d.Axis(1).DataTickLength = 0
        ' Ticks come before the half stroke here, while the bottom side adds the half stroke
        ' first; the sum is the same either way.
        i = i + SpecialFunctions.Add(iMaj, iMin, d.Axis(1).DataTickLength)

        If d.Axis(1).Line.Active Then
            i = CInt(i + d.Axis(1).Line.Group(0).Style.Width / 2)
        End If

        'Increment past right reference tick labels
        With d.Axis(1)
            ' The right reference labels use the same extent rule as the left ones.
            If .Ref.Active Then
                j = .Ref.Label.LayType
                If .Ref.Label.Rotation(j) = 90 Then
                    i = CInt(i + .Ref.LabHeight)
                ElseIf .Ref.Label.Rotation(j) = -90 Then
                    i = CInt(i + .Ref.LabHeight)
                ElseIf .Ref.Label.Rotation(j) = 0 Then
                    i = CInt(i + .Ref.LabWidth)
                Else
                    Dim pAngle As Integer
                    pAngle = Math.Abs(.Ref.Label.Rotation(j))
                    i = CInt(i + (.Ref.LabWidth * GeometryMath.Cosine(pAngle) + .Ref.LabHeight / 2 * GeometryMath.Sine(pAngle)))
                End If
                i = i + (.Ref.Label.MarginAbove(j) + .Ref.Label.MarginBelow(j))
            End If
        End With

        'Increment past right side labels
        If Len(d.Axis(1).Label.Text) > 0 And d.Axis(1).Label.Active Then
            j = d.Axis(1).Label.LayType
            ' A label with rotation value 3 is measured and its width is added, with
            ' AxisLabelLoc(1) recording its left edge.
            If d.Axis(1).Label.Rotation(j) = 3 Then
                Dim AxisLabelWidth As Integer
                Dim AxisLabelHeight As Integer
                ChartRenderer2.MeasureTextLineRounded(d.Axis(1).Label, AxisLabelWidth, AxisLabelHeight, g)
                i = i + d.Axis(1).Label.MarginAbove(j)
                d.Meta.AxisLabelLoc(1) = i
                i = i + (AxisLabelWidth + d.Axis(1).Label.MarginBelow(j))
            Else
                PlotFormFactory.LayoutTextLine(i, d.Meta.AxisLabelLoc(1), g, d.Axis(1).Label)
            End If
        End If

        'Move to the right of legend
        If d.Legend.ShowLegend <> 0 And d.Legend.Inside = 0 Then
            ' Positions 9, 10, 11, 14 and 16 place an outside legend right of the plot.
            Select Case d.Legend.Position
                Case 9, 10, 11, 14, 16
                    i = i + d.Legend.Margin(0)
                    d.Legend.Left = i
                    i = i + (d.Legend.Width + d.Legend.Margin(1))
            End Select
        End If

        'Move to the right of the gradient legend if it is on the right
        If d.GradientLegend.ShowGradientLegend And d.ShowGradientFill Then
            If d.GradientLegend.Location = 0 Then
                If d.GradientLegend.ShowTitle Then
                    titleHeight = PlotFormFactory.MeasureTextHeight(0, d.GradientLegend.Title, g)
                End If
                If d.GradientLegend.ShowLabels Then
                    labelMaxWidth = CInt(d.GradientLegend.LabelMaxLength)
                End If

                If d.GradientLegend.ShowTitle And d.GradientLegend.TitleLocation = 1 Then
                    i = i + d.GradientLegend.MarginTitle
                    d.GradientLegend.TitleLeft = i
                    i = i + (titleHeight + d.GradientLegend.TitleRightMargin)
                End If

                If d.GradientLegend.ShowLabels And d.GradientLegend.LabelLocation = 1 Then
                    i = i + d.GradientLegend.MarginTickLabels
                    d.GradientLegend.LabelLeft = i
                    i = i + (labelMaxWidth + d.GradientLegend.LabelRightMargin)
                End If

                i = i + d.GradientLegend.MarginInside
                d.GradientLegend.Left = i
                i = i + (d.GradientLegend.Width + d.GradientLegend.MarginOutside)

                If d.GradientLegend.ShowLabels And d.GradientLegend.LabelLocation = 0 Then
                    i = i + d.GradientLegend.MarginTickLabels
                    d.GradientLegend.LabelLeft = i
                    i = i + (labelMaxWidth + d.GradientLegend.LabelRightMargin)
                End If

                If d.GradientLegend.ShowTitle And d.GradientLegend.TitleLocation = 0 Then
                    i = i + d.GradientLegend.MarginTitle
                    d.GradientLegend.TitleLeft = i
                    i = i + (titleHeight + d.GradientLegend.TitleRightMargin)
                End If
            End If
        End If

        ' The right titles are outermost on the right side.
        PlotFormFactory.LayoutTextLine(i, d.Meta.Title1(1), g, d.Labs.Title1(1))
        PlotFormFactory.LayoutTextLine(i, d.Meta.Title2(1), g, d.Labs.Title2(1))

        'Check to see if legend is centered on the plot
        If d.Legend.ShowLegend <> 0 And d.Legend.Position = 12 Then
            Dim t1 As Integer
            t1 = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
            If t1 > d.Legend.Height Then
                ' Example: plot top 100, bottom 501 and legend height 80 give t1 401 and (401 -
                ' 80) / 2 = 160.5, which CInt rounds to even 160, so Top becomes 260.
                d.Legend.Top = CInt(d.Meta.AxisLoc(2) + (t1 - d.Legend.Height) / 2)
            Else
                d.Legend.Top = d.Meta.AxisLoc(2)
            End If
            Dim t2 As Integer
            t2 = Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
            If t2 > d.Legend.Width Then
                d.Legend.Left = CInt(d.Meta.AxisLoc(0) + (t2 - d.Legend.Width) / 2)
            Else
                d.Legend.Left = d.Meta.AxisLoc(0)
            End If
        End If

        ' From here each legend gets the coordinate its side band did not set, and inside legends
        ' get both coordinates.
        If d.Legend.ShowLegend Then
            'Move legends for placement inside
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

            ' Positions 6 and 9 align to the plot top, 7 and 10 centre vertically, 8 and 11 align
            ' to the bottom; 0 and 3 align left, 1 and 4 centre horizontally, 2 and 5 align right.
            ' Positions 12 to 16 are not listed, so they keep the values set earlier.
            Select Case d.Legend.Position
                Case 6, 9
                    If d.Legend.Inside = 0 Then
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2) + d.Legend.Margin(2)
                    End If
                Case 7
                    Dim t3 As Integer
                    t3 = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                    If t3 > d.Legend.Height Then
                        d.Legend.Top = CInt(d.Meta.AxisLoc(2) + (t3 - d.Legend.Height) / 2)
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    End If
                Case 10
                    Dim t4 As Integer
                    t4 = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                    If t4 > d.Legend.Height Then
                        d.Legend.Top = CInt(d.Meta.AxisLoc(2) + (t4 - d.Legend.Height) / 2)
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(2)
                    End If
                Case 8, 11
                    If d.Legend.Inside = 0 Then
                        Dim t5 As Integer
                        t5 = Math.Abs(d.Meta.AxisLoc(3) - d.Meta.AxisLoc(2))
                        If t5 > d.Legend.Height Then
                            ' Outside legends are bottom-aligned with the plot. Example: top 100,
                            ' bottom 500 and height 80 give Top 420, so the legend ends at 500.
                            d.Legend.Top = d.Meta.AxisLoc(2) + (t5 - d.Legend.Height)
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
                    Dim t6 As Integer
                    t6 = Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
                    If t6 > d.Legend.Width Then
                        d.Legend.Left = CInt(d.Meta.AxisLoc(0) + (t6 - d.Legend.Width) / 2)
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(0)
                    End If
                Case 2, 5
                    If d.Legend.Inside = 0 Then
                        Dim t7 As Integer
                        t7 = Math.Abs(d.Meta.AxisLoc(0) - d.Meta.AxisLoc(1))
                        If t7 > d.Legend.Width Then
                            d.Legend.Left = d.Meta.AxisLoc(0) + (t7 - d.Legend.Width)
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(0)
                        End If
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(1) - d.Legend.Margin(1) - d.Legend.Width
                    End If
            End Select

            'Adjust for axis extensions
            Select Case d.Legend.Inside
                Case 1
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
                    End Select
                Case 0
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

        'Position user-rotated left labels
        j = d.Axis(0).Label.LayType
        ' A left label with rotation value 3 is centred vertically on a point chosen by HortAlign:
        ' 0 is the plot top, 1 the middle and 2 the bottom. Example: top 100, bottom 500 and
        ' LabHeight 40 with HortAlign 1 give 300 - 20 = 280.
        If d.Axis(0).Label.Rotation(j) = 3 Then
            Dim LabWidth As Integer
            Dim LabHeight As Integer
            ChartRenderer2.MeasureTextLineRounded(d.Axis(0).Label, LabWidth, LabHeight, g)
            Select Case d.Axis(0).Label.HortAlign(j)
                Case 0
                    d.Axis(0).Label.VertPosition(j) = CInt(d.Meta.AxisLoc(2) - LabHeight / 2)
                Case 1
                    d.Axis(0).Label.VertPosition(j) = CInt((d.Meta.AxisLoc(2) + d.Meta.AxisLoc(3)) / 2 - LabHeight / 2)
                Case 2
                    d.Axis(0).Label.VertPosition(j) = CInt(d.Meta.AxisLoc(3) - LabHeight / 2)
            End Select
        End If

        'Position user-rotated right labels
        j = d.Axis(1).Label.LayType
        ' The right label follows the same HortAlign rule, which needs the final plot top and
        ' bottom from the vertical pass.
        If d.Axis(1).Label.Rotation(j) = 3 Then
            Dim LabWidth As Integer
            Dim LabHeight As Integer
            ChartRenderer2.MeasureTextLineRounded(d.Axis(1).Label, LabWidth, LabHeight, g)
            Select Case d.Axis(1).Label.HortAlign(j)
                Case 0
                    d.Axis(1).Label.VertPosition(j) = CInt(d.Meta.AxisLoc(2) - LabHeight / 2)
                Case 1
                    d.Axis(1).Label.VertPosition(j) = CInt((d.Meta.AxisLoc(2) + d.Meta.AxisLoc(3)) / 2 - LabHeight / 2)
                Case 2
                    d.Axis(1).Label.VertPosition(j) = CInt(d.Meta.AxisLoc(3) - LabHeight / 2)
            End Select
        End If

        'Set the right side of the plot loc
        d.Meta.RightEdge = i + d.PlotData.Margin(1)
        ' iPlot(1) is the outer right edge of the content before the right margin; RightEdge above
        ' adds that margin.
        d.Meta.iPlot(1) = i

        ' User shifts are applied after all placement, so they offset whichever position was
        ' chosen. A positive ShiftV moves the legend up, since y grows downward here, and a
        ' positive ShiftH moves it right; this runs even when ShowLegend is zero.
        d.Legend.Top = d.Legend.Top - d.Legend.ShiftV
        d.Legend.Left = d.Legend.Left + d.Legend.ShiftH

        'Find the exact axis locations
        d.Meta.AxisExactLoc(0) = ChartRenderer2.ResolveAxisOffset(d.Axis(0).CrossesAxis, d.Axis(0).ScaleOpposite, d.Axis(0).LogBaseIdOpposite, d.Meta.AxisLineLoc(0), d.Meta.AxisLineLoc(1), d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))
        d.Meta.AxisExactLoc(1) = ChartRenderer2.ResolveAxisOffset(d.Axis(1).CrossesAxis, d.Axis(1).ScaleOpposite, d.Axis(1).LogBaseIdOpposite, d.Meta.AxisLineLoc(1), d.Meta.AxisLineLoc(0), d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))
        ' The top and bottom axes use the Y-axis intercept and slope, with their own line location
        ' first and the opposite one second.
        d.Meta.AxisExactLoc(2) = ChartRenderer2.ResolveAxisOffset(d.Axis(2).CrossesAxis, d.Axis(2).ScaleOpposite, d.Axis(2).LogBaseIdOpposite, d.Meta.AxisLineLoc(2), d.Meta.AxisLineLoc(3), d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))
        d.Meta.AxisExactLoc(3) = ChartRenderer2.ResolveAxisOffset(d.Axis(3).CrossesAxis, d.Axis(3).ScaleOpposite, d.Axis(3).LogBaseIdOpposite, d.Meta.AxisLineLoc(3), d.Meta.AxisLineLoc(2), d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))

    End Sub

#End Region

End Module
End Namespace
