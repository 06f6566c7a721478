Imports Reporting.LegendStructures
Imports Reporting.GroupSequentialPlotSetup
Imports Reporting.PlotPresets
Imports Reporting.PlotTypes
Imports D = System.Drawing
Imports DW = System.Drawing.Drawing2D
Imports System.Numerics
Imports System.Runtime
Imports System.Math

Imports Extreme.Mathematics.Curves
Imports Extreme.Mathematics

Namespace Reporting
Partial Module LegendLayout
    Public Sub InitScatterSymbols(ByRef count As Integer, ByRef plot As ScatterPlotType, ByRef symbols() As SymType)

    End Sub
    ''' <summary>
    ''' Picks the legend layout so the legend fits the plot, then leaves the chosen Width and Height
    ''' in legend. Nothing changes when ShowLegend is 0.
    ''' </summary>
    Public Sub FitLegendLayout(ByRef maxWidth As Integer, ByRef maxHeight As Integer, ByRef legend As LegendType)

        Dim tempLegend As LegendTempType

        ' A hidden legend keeps its old size and orientation.
        If legend.ShowLegend = 0 Then Exit Sub

        ' EntryDirection decides Orientation. Any value other than 0, 1 or 2 leaves Orientation as
        ' it was.
        Select Case legend.EntryDirection
            Case 0, 2
                legend.Orientation = 0
            Case 1
                legend.Orientation = 1
        End Select

        ' Only orientations 0 and 1 are laid out. Any other value skips layout, so Width and
        ' Height stay as they were.
        Select Case legend.Orientation
            Case 1
                ArrangeLegendColumns(0, maxWidth, legend, tempLegend)
            Case 0
                ' Width is the limit only for an outside legend with EntryDirection 0 at one of
                ' the listed positions. Every other case is limited by height.
                Dim fitWidth As Boolean = False
                If legend.EntryDirection = 0 Then
                    Select Case legend.Position
                        Case 0, 1, 2, 3, 4, 5, 13, 14, 15, 16
                            If legend.Inside = 0 Then
                                fitWidth = True
                            End If
                    End Select
                End If
                If fitWidth Then
                    ' Tries 10 first and counts down, stopping at the first layout whose Width
                    ' fits. If none fits, the legend keeps the layout computed for 0, which may
                    ' still be wider than maxWidth.
                    For columns As Integer = 10 To 0 Step -1
                        ComputeLayout(columns, legend, tempLegend)
                        If legend.Width <= maxWidth Then
                            Exit For
                        End If
                    Next
                Else
                    ' Tries 0 first and counts up, stopping at the first layout whose Height fits.
                    ' If none fits, the legend keeps the layout computed for 10, which may still
                    ' be taller than maxHeight.
                    For columns As Integer = 0 To 10
                        ComputeLayout(columns, legend, tempLegend)
                        If legend.Height <= maxHeight Then
                            Exit For
                        End If
                    Next
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Draws a scatter plot legend in the box already set by Left, Top, Width and Height. Fill
    ''' comes first, then frame, titles and entries, so each later layer paints over the earlier
    ''' ones.
    ''' </summary>
    Public Sub DrawScatterLegend(ByVal plot As ScatterPlotType, ByRef gr As D.Graphics)

        'Draw the legend on the plot. A legend should have already been allocated.
        Dim printMode As Integer

        printMode = 0                           'print whole legend
        Dim legendLeft As Integer = plot.Legend.Left
        Dim legendRight As Integer
        Dim legendTop As Integer
        Dim legendBottom As Integer
        If plot.Legend.ShowLegend = 0 Then Exit Sub
        ' Right and bottom edges come from the stored size. For example, Left 40 and Width 120
        ' give a right edge of 160.
        legendRight = plot.Legend.Left + plot.Legend.Width
        legendTop = plot.Legend.Top
        legendBottom = plot.Legend.Top + plot.Legend.Height


        'Draw the background rectangle if necessary
        If plot.Legend.ShowFill <> 0 Then
            AxisHelper.FillRectangle(plot.Legend.Transparency, plot.Legend.Fill, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        'Draw the frame rectangle if necessary
        If plot.Legend.ShowFrame <> 0 Then
            AxisHelper.DrawBoxOutline(plot.Legend.Frame, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        ' Titles come after the fill and frame so the background does not cover them.
        LayoutLegendTitles(3, plot.Legend, gr)

        DrawLegendEntries(3, plot, gr)

    End Sub
    ''' <summary>
    ''' Same box, fill, frame and titles as DrawScatterLegend, but the body is drawn by
    ''' DrawLegendSymbols instead of DrawLegendEntries.
    ''' </summary>
    Public Sub DrawScatterLegendCompact(ByVal plot As ScatterPlotType, ByRef gr As D.Graphics)

        'Draw the legend on the plot. A legend should have already been allocated.
        Dim printMode As Integer

        printMode = 0                           'print whole legend
        Dim legendLeft As Integer = plot.Legend.Left
        Dim legendRight As Integer
        Dim legendTop As Integer
        Dim legendBottom As Integer
        If plot.Legend.ShowLegend = 0 Then Exit Sub
        legendRight = plot.Legend.Left + plot.Legend.Width
        legendTop = plot.Legend.Top
        legendBottom = plot.Legend.Top + plot.Legend.Height


        'Draw the background rectangle if necessary
        If plot.Legend.ShowFill <> 0 Then
            AxisHelper.FillRectangle(plot.Legend.Transparency, plot.Legend.Fill, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        'Draw the frame rectangle if necessary
        If plot.Legend.ShowFrame <> 0 Then
            AxisHelper.DrawBoxOutline(plot.Legend.Frame, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        LayoutLegendTitles(3, plot.Legend, gr)

        DrawLegendSymbols(3, plot, gr)

    End Sub
    ''' <summary>
    ''' Draws the legend for a sequential plot using the same fill, frame and title order as the
    ''' scatter legend.
    ''' </summary>
    Public Sub DrawGSPlotLegend(ByVal plot As GSPlotType, ByRef gr As D.Graphics)

        'Draw the legend on the plot. A legend should have already been allocated.
        Dim printMode As Integer

        printMode = 0                           'print whole legend
        Dim legendLeft As Integer = plot.Legend.Left
        Dim legendRight As Integer
        Dim legendTop As Integer
        Dim legendBottom As Integer
        If plot.Legend.ShowLegend = 0 Then Exit Sub
        legendRight = plot.Legend.Left + plot.Legend.Width
        legendTop = plot.Legend.Top
        legendBottom = plot.Legend.Top + plot.Legend.Height


        'Draw the background rectangle if necessary
        If plot.Legend.ShowFill <> 0 Then
            AxisHelper.FillRectangle(plot.Legend.Transparency, plot.Legend.Fill, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        'Draw the frame rectangle if necessary
        If plot.Legend.ShowFrame <> 0 Then
            AxisHelper.DrawBoxOutline(plot.Legend.Frame, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        LayoutLegendTitles(3, plot.Legend, gr)

        ' Calls the overload that takes a mode, not this routine again.
        DrawGSPlotLegend(3, plot, gr)

    End Sub
    Public Sub DrawBAPlotLegend(ByVal plot As BAPlotType, ByRef gr As D.Graphics)

        'Draw the legend on the plot. A legend should have already been allocated.
        Dim printMode As Integer

        printMode = 0                           'print whole legend
        Dim legendLeft As Integer = plot.Legend.Left
        Dim legendRight As Integer
        Dim legendTop As Integer
        Dim legendBottom As Integer
        If plot.Legend.ShowLegend = 0 Then Exit Sub
        legendRight = plot.Legend.Left + plot.Legend.Width
        legendTop = plot.Legend.Top
        legendBottom = plot.Legend.Top + plot.Legend.Height


        'Draw the background rectangle if necessary
        If plot.Legend.ShowFill <> 0 Then
            AxisHelper.FillRectangle(plot.Legend.Transparency, plot.Legend.Fill, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        'Draw the frame rectangle if necessary
        If plot.Legend.ShowFrame <> 0 Then
            AxisHelper.DrawBoxOutline(plot.Legend.Frame, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        LayoutLegendTitles(3, plot.Legend, gr)

        DrawLegendEntries(3, plot, gr)

    End Sub
    Public Sub DrawDRPlotLegend(ByVal plot As DRPlotType, ByRef gr As D.Graphics)

        'Draw the legend on the plot. A legend should have already been allocated.
        Dim printMode As Integer

        printMode = 0                           'print whole legend
        Dim legendLeft As Integer = plot.Legend.Left
        Dim legendRight As Integer
        Dim legendTop As Integer
        Dim legendBottom As Integer
        If plot.Legend.ShowLegend = 0 Then Exit Sub
        legendRight = plot.Legend.Left + plot.Legend.Width
        legendTop = plot.Legend.Top
        legendBottom = plot.Legend.Top + plot.Legend.Height


        'Draw the background rectangle if necessary
        If plot.Legend.ShowFill <> 0 Then
            AxisHelper.FillRectangle(plot.Legend.Transparency, plot.Legend.Fill, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        'Draw the frame rectangle if necessary
        If plot.Legend.ShowFrame <> 0 Then
            AxisHelper.DrawBoxOutline(plot.Legend.Frame, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        LayoutLegendTitles(3, plot.Legend, gr)

        DrawLegendEntries(3, plot, gr)

    End Sub
    Public Sub DrawPieChartLegend(ByVal plot As PieChartType, ByRef gr As D.Graphics)

        'Draw the legend on the plot. A legend should have already been allocated.
        Dim printMode As Integer

        printMode = 0                           'print whole legend
        Dim legendLeft As Integer = plot.Legend.Left
        Dim legendRight As Integer
        Dim legendTop As Integer
        Dim legendBottom As Integer
        If plot.Legend.ShowLegend = 0 Then Exit Sub
        legendRight = plot.Legend.Left + plot.Legend.Width
        legendTop = plot.Legend.Top
        legendBottom = plot.Legend.Top + plot.Legend.Height


        'Draw the background rectangle if necessary
        If plot.Legend.ShowFill <> 0 Then
            AxisHelper.FillRectangle(plot.Legend.Transparency, plot.Legend.Fill, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        'Draw the frame rectangle if necessary
        If plot.Legend.ShowFrame <> 0 Then
            AxisHelper.DrawBoxOutline(plot.Legend.Frame, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        LayoutLegendTitles(3, plot.Legend, gr)

        DrawPieLegend(3, plot, gr)

    End Sub
    Public Sub DrawRosePlotLegend(ByVal plot As RosePlotType, ByRef gr As D.Graphics)

        'Draw the legend on the plot. A legend should have already been allocated.
        Dim printMode As Integer

        printMode = 0                           'print whole legend
        Dim legendLeft As Integer = plot.Legend.Left
        Dim legendRight As Integer
        Dim legendTop As Integer
        Dim legendBottom As Integer
        If plot.Legend.ShowLegend = 0 Then Exit Sub
        legendRight = plot.Legend.Left + plot.Legend.Width
        legendTop = plot.Legend.Top
        legendBottom = plot.Legend.Top + plot.Legend.Height


        'Draw the background rectangle if necessary
        If plot.Legend.ShowFill <> 0 Then
            AxisHelper.FillRectangle(plot.Legend.Transparency, plot.Legend.Fill, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        'Draw the frame rectangle if necessary
        If plot.Legend.ShowFrame <> 0 Then
            ' Unlike the other legends, the frame here also takes a transparency from
            ' Frame.Group(0), so Frame must hold at least one group.
            AxisHelper.DrawBoxOutline(plot.Legend.Frame.Group(0).Transparency, plot.Legend.Frame, legendLeft, legendRight, legendTop, legendBottom, gr)
        End If

        LayoutLegendTitles(3, plot.Legend, gr)

        DrawRoseLegend(3, plot, gr)

    End Sub
    ''' <summary>
    ''' Draws pie item labels only when ShowGroups is nonzero. These labels do not fill or frame a
    ''' box.
    ''' </summary>
    Public Sub DrawPieLabelsOut(ByVal pieArray() As PieArrayType, ByVal pie As PieChartType, ByRef gr As D.Graphics)

        'The user requested the default legend for the pie chart.
        'Draw a legend on the plot which identifies each of the items.
        Dim printMode As Integer

        printMode = 0                           'print whole legend
        Dim legendLeft As Integer = pie.LegendLabelsOut.Left

        'Step through and draw the information for each entry
        If pie.LegendLabelsOut.ShowGroups <> 0 Then
            'Print Legend
            DrawPieLegendLabels(pieArray, 3, pie, gr)
        End If

    End Sub
    ''' <summary>
    ''' Draws pie item values only when ShowGroups is nonzero.
    ''' </summary>
    Public Sub DrawPieLabelsValues(ByVal pieArray() As PieArrayType, ByVal pie As PieChartType, ByRef gr As D.Graphics)

        'The user requested the default legend for the pie chart.
        'Draw a legend on the plot which identifies each of the items.
        Dim printMode As Integer

        printMode = 0                           'print whole legend
        Dim legendLeft As Integer = pie.LegendLabelsValues.Left

        'Step through and draw the information for each entry
        If pie.LegendLabelsValues.ShowGroups <> 0 Then
            'Print Legend
            DrawPieLegendValues(pieArray, 3, pie, gr)
        End If

    End Sub
    ''' <summary>
    ''' Draws pie item percentages only when ShowGroups is nonzero.
    ''' </summary>
    Public Sub DrawPieLabelsPercents(ByVal pieArray() As PieArrayType, ByVal pie As PieChartType, ByRef gr As D.Graphics)

        'The user requested the default legend for the pie chart.
        'Draw a legend on the plot which identifies each of the items.
        Dim printMode As Integer

        printMode = 0                           'print whole legend
        Dim legendLeft As Integer = pie.LegendLabelsPercents.Left

        'Step through and draw the information for each entry
        If pie.LegendLabelsPercents.ShowGroups <> 0 Then
            'Print Legend
            DrawPieLegendPercents(pieArray, 3, pie, gr)
        End If

    End Sub
    ''' <summary>
    ''' Draws the legend sections in the order given by EntryOrder. Each value picks a section: 0
    ''' for groups, 1 for fitted lines, 2 for extra lines and 3 for extra symbols.
    ''' </summary>
    Public Sub DrawLegendEntries(ByVal mode As Integer, ByRef plot As ScatterPlotType, ByRef gr As D.Graphics)

        'Draw the legend on the plot. A legend should have already been allocated.
        plot.Legend.EntryId = 0            'the id of the current entry
        ' The loop runs through NumEntryOrder inclusive, so EntryOrder needs NumEntryOrder + 1
        ' elements. Values outside 0 to 3 are skipped.
        For n As Integer = 0 To plot.Legend.NumEntryOrder
            Dim entry As Integer = plot.Legend.EntryOrder(n)
            Select Case entry
                Case 0
                    DrawGroupLabels(mode, plot.PD.NumGroups, plot.Symbols, plot.Legend, gr)
                Case 1
                    ' The array has 18 slots, but slot 0 is never set and stays Nothing.
                    Dim lines(17) As LineType
                    ' The slot a line lands in depends on CurveFitFlag. For example, slot 4 holds
                    ' CLMean when the flag is 0 but Loess when it is 1. Any other flag value
                    ' leaves every slot Nothing.
                    Select Case plot.CurveFitFlag
                        Case 0
                            lines(1) = DirectCast(plot.RegLine.Clone, LineType)
                            lines(2) = DirectCast(plot.ResidLine.Clone, LineType)
                            lines(3) = DirectCast(plot.CLInd.Clone, LineType)
                            lines(4) = DirectCast(plot.CLMean.Clone, LineType)
                            lines(5) = DirectCast(plot.Poly.Clone, LineType)
                            lines(6) = DirectCast(plot.Loess.Clone, LineType)
                            lines(7) = DirectCast(plot.MedSmooth.Clone, LineType)
                            lines(8) = DirectCast(plot.Spline.Clone, LineType)
                            lines(9) = DirectCast(plot.ConnLine.Clone, LineType)
                            lines(10) = DirectCast(plot.MeanLineVert.Clone, LineType)
                            lines(11) = DirectCast(plot.MeanLineHort.Clone, LineType)
                            lines(12) = DirectCast(plot.LinRegXY.Clone, LineType)
                            lines(13) = DirectCast(plot.OrthReg.Clone, LineType)
                            lines(14) = DirectCast(plot.ConBand.Clone, LineType)
                            lines(15) = DirectCast(plot.ProbEllipse.Clone, LineType)
                            lines(16) = DirectCast(plot.RobRegM.Clone, LineType)
                            lines(17) = DirectCast(plot.RobRegQ.Clone, LineType)
                        ' Only slots 1 to 8 are filled here, so slots 9 to 17 stay Nothing.
                        Case 1
                            lines(1) = DirectCast(plot.RegLine.Clone, LineType)
                            lines(2) = DirectCast(plot.ResidLine.Clone, LineType)
                            lines(3) = DirectCast(plot.CLInd.Clone, LineType)
                            lines(4) = DirectCast(plot.Loess.Clone, LineType)
                            lines(5) = DirectCast(plot.Spline.Clone, LineType)
                            lines(6) = DirectCast(plot.ConnLine.Clone, LineType)
                            lines(7) = DirectCast(plot.MeanLineVert.Clone, LineType)
                            lines(8) = DirectCast(plot.MeanLineHort.Clone, LineType)
                    End Select
                    ' Every slot, filled or not, is passed on together with the group symbols.
                    DrawSymbolLegendTexts(mode, plot.PD.NumGroups, lines, plot.Symbols, plot.Legend, gr)
                Case 2
                    DrawLineGroupLabels(mode, plot.NumLines, plot.Legend, plot.ExtraLines, plot.Line, gr)
                Case 3
                    DrawSymbolLabels(mode, plot.Legend, plot.ExtraSymbols, gr)
            End Select
        Next

    End Sub
End Module
End Namespace
