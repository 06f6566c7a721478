' Renders the individual layers of a plot, its legend and a table of per-group counts onto a
' supplied Graphics surface. DrawPlotElements receives one element code per call and draws only
' the layer that matches that code, usually returning right after it, so the order in which
' callers pass codes sets the stacking order of layers. It polls the background worker for
' cancellation between layers and inside long point loops. DrawLegend draws the legend box and
' titles, then hands off to DrawLegendEntries, which walks the configured entry order and calls
' DrawGroupLegendLabels or DrawLineLegendLabels. Both mark the first and last visible group for
' layout. DrawAtRiskTable uses the same legend machinery for its frame and titles, then writes one
' row of cell texts per visible group.
Imports System.Math
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures


Namespace Reporting
Partial Module KMPlotFileModule
#Region "Declarations"


    ''' <summary>
    ''' ReDim without Preserve throws away any existing contents; the upper bounds give Margin four
    ''' slots (0 to 3) and each grid line array two slots (0 and 1).
    ''' </summary>
    Friend Sub InitializeLayoutArrays(ByRef data As KMPlotDataType)
        ReDim data.Margin(3)
        ReDim data.iGridLine1(1)
        ReDim data.iGridLine2(1)
    End Sub

#End Region


#Region "Install Procedures"



    ''' <summary>
    ''' Each recognised code selects one layer: 18 and 17 are the first line and its limits, 16 and
    ''' 15 the second line and its limits, and 22 the reference value lines. 14 is the single
    ''' reference line, 13 and 12 the first line's shades, and 11 and 10 the second line's shades.
    ''' 19, 20 and 21 are censor ticks, censor symbols and data symbols. A code whose layer is
    ''' switched off falls through to later checks and may draw nothing.
    ''' </summary>
    Private Sub DrawPlotElements(ByVal plotElement As Integer, ByVal lineData() As LinePlotLineDataType, ByVal plot As KMPlotType, ByRef graphics As Graphics, ByRef worker As System.ComponentModel.BackgroundWorker)

        ' lastGroup and lastY hold the group and y pixel of the last data symbol drawn; the data
        ' symbol filter near the end compares against them.
        Dim lastGroup As Integer = 0
        Dim lastY As Double = 0
        Dim tickTop As Integer = 0
        Dim tickBottom As Integer = 0

        Dim lineStyle As LineStructure

        'plot line
        If Not plot.PlotLines(1).PlotLine.Active = 0 And plotElement = 18 Then
            Select Case plot.DataType
                Case DataKind.Legend2, DataKind.FitLine
                    DrawLinePlotPoints(plot.RefLineSingleValue, lineData(1), plot.PlotLines(1), plot.Meta, graphics)
                Case Else
                    DrawGroupCurves(lineData(1), plot.PlotLines(1), plot.PlotLines(1), plot.Meta, graphics)
            End Select
            Return
        End If

        ' Returning on a pending cancellation leaves only the layers drawn so far on the surface.
        If worker.CancellationPending Then Return


        'plot line confidence limits
        If Not plot.PlotLines(1).CLLine.Active = 0 And plotElement = 17 Then
            DrawConfidenceBands(lineData(1).Groups, lineData(1).NumGroups, plot.PlotLines(1), plot.PlotLines(1), plot.Meta, graphics)
            Return
        End If

        If worker.CancellationPending Then Return
        ' Second line layers are considered only when at least two lines are displayed, and its
        ' confidence limits also require HasFitCI.
        If plot.NumPlotLinesDisplayed >= 2 Then

            'plot line - second plot line
            If Not plot.PlotLines(2).PlotLine.Active = 0 And plotElement = 16 Then
                DrawGroupCurves(lineData(2), plot.PlotLines(2), plot.PlotLines(1), plot.Meta, graphics)
                Return
            End If

            If worker.CancellationPending Then Return

            'plot line confidence limits - second plot line
            If Not plot.PlotLines(2).CLLine.Active = 0 And plotElement = 15 And plot.HasFitCI Then
                DrawConfidenceBands(lineData(2).Groups, lineData(2).NumGroups, plot.PlotLines(2), plot.PlotLines(1), plot.Meta, graphics)
                Return
            End If

            If worker.CancellationPending Then Return

        End If

        'reference value lines
        If plotElement = 22 Then
            ' If HasRefLines is false, code 22 draws nothing, because every other branch below
            ' sits in the Else part. X reference values are drawn with the Horizontal direction
            ' and Y values with Vertical.
            If plot.HasRefLines Then
                If plot.XRefValsLine.Active <> 0 Then
                    DrawRefValueLines(_VertHort.Horizontal, plot, lineData(1).Groups, graphics)
                End If
                If plot.YRefValsLine.Active <> 0 Then
                    DrawRefValueLines(_VertHort.Vertical, plot, lineData(1).Groups, graphics)
                End If
                Return
            End If
        Else

            If worker.CancellationPending Then Return

            'single reference line
            If plotElement = 14 Then
                ' The Background data kind draws a regression line here instead of a vertical
                ' line. The Title kind takes its position from group 1's RefValue, and every other
                ' kind uses RefLineSingleValue.
                If plot.HasRefLineSingle Then
                    If plot.RefLineSingle.Active <> 0 Then
                        Select Case plot.DataType
                            Case DataKind.Background
                                Call DrawRegressionLine(plot, graphics)
                            Case DataKind.Title
                                ' A RefValue of -1.7E+308 is treated as having no value, so no
                                ' line is drawn.
                                If lineData(1).Groups(1).RefValue = -1.7E+308 Then
                                Else
                                    Call DrawVerticalLine(plot, lineData(1).Groups(1).RefValue, graphics)
                                End If
                            Case Else
                                Call DrawVerticalLine(plot, plot.RefLineSingleValue, graphics)
                        End Select
                    End If
                    Return
                End If
            Else

                If worker.CancellationPending Then Return


                'plot line shade
                If Not plot.PlotLines(1).PlotLineShade.Active = _YesNo.No And plotElement = 13 Then
                    DrawPlotLineShade(lineData(1).Groups, lineData(1).NumGroups, plot.PlotLines(1), plot.PlotLines(1), plot.Meta, graphics)
                    Return
                End If

                If worker.CancellationPending Then Return


                'plot line confidence level shade
                If Not plot.PlotLines(1).CLShade.Active = _YesNo.No And plotElement = 12 Then
                    DrawConfidenceBand(lineData(1).Groups, lineData(1).NumGroups, plot.PlotLines(1), plot.PlotLines(1), plot.Meta, graphics)
                    Return
                End If

                If worker.CancellationPending Then Return

                If plot.NumPlotLinesDisplayed >= 2 Then


                    'plot line shade - second plot line
                    If Not plot.PlotLines(2).PlotLineShade.Active = _YesNo.No And plotElement = 11 Then
                        DrawPlotLineShade(lineData(2).Groups, lineData(2).NumGroups, plot.PlotLines(2), plot.PlotLines(1), plot.Meta, graphics)
                        Return
                    End If

                    If worker.CancellationPending Then Return


                    'plot line confidence level shade - second plot line
                    If Not plot.PlotLines(2).CLShade.Active = _YesNo.No And plotElement = 10 Then
                        DrawConfidenceBand(lineData(2).Groups, lineData(2).NumGroups, plot.PlotLines(2), plot.PlotLines(1), plot.Meta, graphics)
                        Return
                    End If

                    If worker.CancellationPending Then Return

                End If


                'plot symbols and censor symbols.
                If plot.HasCensorSyms Or plot.HasDataSyms Then
                    ' Codes 19, 20 and 21 share the point scan below. Any code that reaches this
                    ' block walks every point, but only those three codes draw anything.
                    Dim censor As Integer = 0
                    Dim showSymbol As Boolean = False
                    Dim group As Integer = 0
                    Dim halfWidth As Integer = 0
                    Dim censorLines As New LineGroupsStructure
                    Dim xValue As Double = 0
                    Dim yValue As Double = 0
                    Dim point As Integer = 0
                    Dim xPos As Single = 0
                    Dim yPos As Single = 0
                    Dim pixelX As Integer = 0
                    Dim pixelY As Integer = 0

                    ' Tick line styles are set up once per group before the point scan. They are
                    ' read later only under code 19, which is the same condition used here.
                    If plot.HasCensorSyms AndAlso Not plot.CensorTick.Active = 0 And plotElement = 19 Then

                        'install censor tick marks
                        Call censorLines.Configure(_ObjectNumType.Group, _LineDirection.Vertical, 1, Drawing.Color.Black)
                        For group = 1 To plot.PD.NumGroups
                            Call AxisHelper.ConfigureTickGroup(group, plot.CensorTick, censorLines, lineStyle, plot.PlotLines(1).PlotLine.Line, 90.0!)
                        Next
                    End If


                    For group = 1 To plot.PD.NumGroups
                        ' Symbol positions come from the line chosen by DataSymIndex, while the
                        ' group count comes from plot.PD for every line.
                        For point = 1 To lineData(plot.DataSymIndex).Groups(group).NumDataPoints
                            ' Cancellation is polled only every 1000th point, for example at
                            ' points 1000 and 2000, which keeps the check cheap on large data
                            ' sets.
                            If point Mod 1000 = 0 Then
                                If worker.CancellationPending Then Exit Sub
                            End If

                            With lineData(plot.DataSymIndex).Groups(group).XYData(point)
                                If .XYInBounds Then
                                    ' Stored X and Y are unscaled with axes 2 and 0. A result of
                                    ' -1.7E+308 marks a value that cannot be placed, and such
                                    ' points are skipped. LinearValue then maps each value to a
                                    ' pixel through the axis intercept and slope.
                                    xValue = PlotFormFactory.UnscaleValue(.X, plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                                    yValue = PlotFormFactory.UnscaleValue(.Y, plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                                    censor = Abs(.Censor)
                                    If xValue <> -1.7E+308 And yValue <> -1.7E+308 Then
                                        xPos = CSng(ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                                        yPos = CSng(ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope))
                                        pixelX = CInt(xPos)
                                        pixelY = CInt(yPos)

                                        ' lastY restarts at the first placed point of each group.
                                        ' Because lastGroup starts at 0, group 1 also triggers the
                                        ' reset even when its point 1 is out of bounds.
                                        If point = 1 Or Not lastGroup = group Then
                                            lastY = yPos
                                            lastGroup = group
                                        End If

                                        'draw the censoring tick mark
                                        If plot.HasCensorSyms Then

                                            'censoring tick mark
                                            If plotElement = 19 AndAlso Not censor = 0 AndAlso Not plot.CensorTick.Active = 0 Then
                                                ' The tick is offset by half the group's line width,
                                                ' or by 0 when the plot line is off. For example, a
                                                ' width of 3 gives CInt(1.5) = 2, while a width of 5
                                                ' gives CInt(2.5) = 2, because CInt rounds halves to
                                                ' even.
                                                If plot.PlotLines(1).PlotLine.Active <> 0 Then
                                                    Dim groupLine As LineStructure
                                                    groupLine = AxisHelper.GetLineFormat(group, plot.PlotLines(1).PlotLine.Line)
                                                    halfWidth = CInt(groupLine.Style.Width / 2)
                                                Else
                                                    halfWidth = 0
                                                End If
                                                ' tickTop and tickBottom are filled in by this call
                                                ' from the tick position, half width, tick length
                                                ' and the point's y, and then used as the tick's end
                                                ' points.
                                                Call PlotRenderer3.ComputeLabelPositions(0, plot.CensorTick.Position, halfWidth, plot.CensorTick.Length, CInt(yPos), tickTop, tickBottom)
                                                Call AxisHelper.DrawLineSegment(1, CInt(xPos), tickTop, CInt(xPos), tickBottom, censorLines.Group(group), graphics)
                                            End If

                                            'censoring symbols
                                            If plotElement = 20 AndAlso plot.CensorSymbols.ShowSymbols = 1 AndAlso Not censor = 0 Then
                                                AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(group, plot.CensorSymbols, plot.PlotLines(1).PlotLine.Line), xPos, yPos - plot.CensorSymShift, graphics)
                                            End If
                                        End If

                                        If plot.HasDataSyms Then
                                            ' Data symbols appear only at uncensored points.
                                            If plotElement = 21 AndAlso plot.DataSymbols.ShowSymbols = 1 AndAlso censor = 0 Then
                                                ' For Empty data, a symbol is drawn only when y
                                                ' exceeds the last drawn y; for Frame, Grid and
                                                ' ConfidenceBand, only when it is smaller. Since
                                                ' lastY equals the first point's y, that point is
                                                ' never drawn for these kinds. Example for Empty
                                                ' with y values 100, 100, 120, 110: only 120 is
                                                ' drawn.
                                                Select Case plot.DataType
                                                    Case DataKind.Empty
                                                        showSymbol = (yPos > lastY)
                                                    Case DataKind.Frame, DataKind.Grid, DataKind.ConfidenceBand
                                                        showSymbol = (yPos < lastY)
                                                    Case Else
                                                        showSymbol = True
                                                End Select
                                                If showSymbol Then
                                                    AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(group, plot.DataSymbols, plot.PlotLines(1).PlotLine.Line), xPos, yPos - plot.DataSymShift, graphics)
                                                    lastY = yPos
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End With
                        Next
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns at once when ShowLegend is 0. The box spans Left to Left+Width and Top to
    ''' Top+Height. Fill is drawn before the frame so the frame stays visible, then titles and
    ''' entries follow, all with graph type 3.
    ''' </summary>
    Private Sub DrawLegend(ByVal plot As KMPlotType, ByRef graphics As Graphics)

        'install legend fill and frame
        Dim unused As Integer = 0
        Dim left As Integer = plot.Legend.Left
        If plot.Legend.ShowLegend = 0 Then Exit Sub

        Dim bottom As Integer
        Dim right As Integer = plot.Legend.Left + plot.Legend.Width
        bottom = plot.Legend.Top + plot.Legend.Height
        If plot.Legend.ShowFill <> 0 Then
            Call AxisHelper.FillRectangle(plot.Legend.Transparency, plot.Legend.Fill, left, right, plot.Legend.Top, bottom, graphics)
        End If
        If plot.Legend.ShowFrame <> 0 Then
            Call AxisHelper.DrawBoxOutline(plot.Legend.Frame, left, right, plot.Legend.Top, bottom, graphics)
        End If

        'install legend text
        Call LegendLayout.LayoutLegendTitles(3, plot.Legend, graphics)

        Call DrawLegendEntries(3, plot, graphics)
    End Sub

    Private Sub DrawLegendEntries(ByVal graphType As Integer, ByRef plot As KMPlotType, ByRef g As Graphics)
        ' EntryId is reset so entry numbering starts again for this legend.
        plot.Legend.EntryId = 0

        Dim firstEntry As Integer = 0
        Dim entry As Integer
        Dim noTickmarks, tickmarkCopy As TickmarkStructure
        Dim noSymbols As SymbolGroupsStructure
        ' Entry slots run from 0 through NumEntryOrder inclusive. Order codes 0 to 3 choose the
        ' kind of entry, and any other code draws nothing.
        For entry = firstEntry To plot.Legend.NumEntryOrder
            Select Case plot.Legend.EntryOrder(entry)

                'lines sym
                Case 0

                    'data points
                    If plot.LegendLineSymSource = LegendSymbolSource.CustomScale Then
                        plot.Legend.GLabLineSymSource = 2
                        tickmarkCopy = noTickmarks
                        Call DrawGroupLegendLabels(graphType, plot.PD.NumGroups, plot.PlotLines(1).PlotLine.Line, plot.DataSymbols, tickmarkCopy, plot.Legend, g)

                        'censor symbols
                    ElseIf plot.LegendLineSymSource = LegendSymbolSource.LogScale2 Then
                        plot.Legend.GLabLineSymSource = 2
                        tickmarkCopy = noTickmarks
                        Call DrawGroupLegendLabels(graphType, plot.PD.NumGroups, plot.PlotLines(1).PlotLine.Line, plot.CensorSymbols, tickmarkCopy, plot.Legend, g)

                        'tickmarks
                    Else
                        plot.Legend.GLabLineSymSource = 1
                        Call DrawGroupLegendLabels(graphType, plot.PD.NumGroups, plot.PlotLines(1).PlotLine.Line, noSymbols, plot.CensorTick, plot.Legend, g)
                    End If

                'confidence level - plotline 1
                Case 1
                    DrawLineLegendLabels(graphType, 1, plot.PD.NumGroups, plot.PlotLines(1).CLLine, plot.PlotLines(1).PlotLine.Line, plot.PlotLines(1).PlotLine.Line, plot.Legend, g)

                    If plot.NumPlotLinesDisplayed >= 2 Then
                        'plotline 2
                        DrawLineLegendLabels(graphType, 2, plot.PD.NumGroups, plot.PlotLines(2).PlotLine, plot.PlotLines(1).PlotLine.Line, plot.PlotLines(1).PlotLine.Line, plot.Legend, g)

                        'confidence level - plotline 2
                        DrawLineLegendLabels(graphType, 3, plot.PD.NumGroups, plot.PlotLines(2).CLLine, plot.PlotLines(2).PlotLine.Line, plot.PlotLines(1).PlotLine.Line, plot.Legend, g)
                    End If

                'additional lines
                Case 2
                    LegendLayout.DrawLineGroupLabels(graphType, plot.NumLines, plot.Legend, plot.ExtraLines, plot.Line, g)

                'additional symbols
                Case 3
                    LegendLayout.DrawSymbolLabels(graphType, plot.Legend, plot.ExtraSymbols, g)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Draws one entry per visible group, in GroupOrder order. It skips groups that are hidden or
    ''' above numGroups, and skips all groups unless ShowGroups is 1. Labels use the group's line
    ''' text unless CustomLabel is set.
    ''' </summary>
    Private Sub DrawGroupLegendLabels(ByVal graphType As Integer, ByVal numGroups As Integer, ByRef lines As LineGroupsStructure, ByRef symbols As SymbolGroupsStructure, _
        ByRef tickmarks As TickmarkStructure, ByRef legend As LegendType, ByRef graphics As Graphics)
        Dim groupCount As Integer
        Dim entryIndex As Integer
        Dim firstShown As Integer
        Dim lastShown As Integer
        Dim index, searchIndex, position, groupId As Integer
        Dim isFirst, isLast As Boolean
        Dim lineFormat As LineStructure
        Dim symbol As SymbolStructure
        If legend.ShowGroupsInLegend Then
            ' Only groups up to the smaller of numGroups and GlobalSettings.DefaultStartIndex are
            ' scanned for the first and last visible group.
            groupCount = SpecialFunctions.Minimum(numGroups, GlobalSettings.DefaultStartIndex)
            lastShown = 0
            ' First and last are found by group number, not by GroupOrder. With groups 1 to 3
            ' visible and GroupOrder 3, 1, 2, group 1 is flagged first even though it is drawn
            ' second.
            For index = 1 To groupCount
                If Not legend.GroupLabels(index).Show = 0 And legend.GroupLabels(index).ShowGroup = True Then
                    lastShown = index
                End If
            Next
            firstShown = 0

            For searchIndex = 1 To groupCount
                If Not legend.GroupLabels(searchIndex).Show = 0 And legend.GroupLabels(searchIndex).ShowGroup = True Then
                    firstShown = searchIndex
                    Exit For
                End If
            Next

            entryIndex = 0
            For position = 1 To legend.NumGLab
                groupId = legend.GroupOrder(position)
                ' entryIndex is reset to 0 before each entry and passed to DrawLegendEntry.
                entryIndex = 0
                If Not legend.GroupLabels(groupId).Show = 0 And legend.GroupLabels(groupId).ShowGroup = True And legend.ShowGroups = 1 And groupId <= numGroups Then
                    lineFormat = AxisHelper.GetLineFormat(groupId, lines)
                    ' When the symbol structure has no groups, as with the empty structure passed
                    ' for tick entries, no symbol is formatted.
                    If symbols.NumGroups > 0 Then symbol = AxisHelper.FormatSymbol(groupId, symbols, lines)
                    Dim labelText As String
                    If legend.GroupLabels(groupId).CustomLabel = 0 Then
                        labelText = lineFormat.Text
                    Else
                        labelText = legend.GroupLabels(groupId).TxT.Text
                    End If
                    isFirst = False
                    isLast = False
                    If groupId = firstShown Then isFirst = True
                    If groupId = lastShown Then isLast = True
                    LegendLayout.DrawLegendEntry(0, graphType, groupId, entryIndex, labelText, isFirst, isLast, legend, lineFormat, symbol, tickmarks, graphics, False, 0)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws nothing unless the text label is shown and the line is active. ShowByGroups 0 gives
    ''' one combined entry, 1 gives one entry per visible group, and other values give none.
    ''' </summary>
    Private Sub DrawLineLegendLabels(ByVal graphType As Integer, ByVal labelIndex As Integer, ByVal numGroups As Integer, ByRef lineType As LineType, ByRef plotLines As LineGroupsStructure, ByRef baseLines As LineGroupsStructure, ByRef legend As LegendType, ByRef graphics As Graphics)

        Dim entryIndex As Integer = 0
        entryIndex = 0

        If Not legend.TextLabels(labelIndex).Show = 0 And Not lineType.Active = 0 Then

            Dim lineFormat, groupFormat As LineStructure
            Select Case legend.TextLabels(labelIndex).ShowByGroups
                Case 0
                    ' The single entry takes group 1's resolved format. It is both the first and
                    ' the last entry, hence the True, True below.
                    lineFormat = AxisHelper.ResolveLineFormat(1, lineType.Line, plotLines, baseLines)

                    'in this case we want everything black, no matter what the groups settings are.
                    If numGroups > 1 Then lineFormat.Fill.Reset(Drawing.Color.Black)

                    Dim labelText As String = legend.TextLabels(labelIndex).TxT.Text
                    LegendLayout.DrawLegendEntry(1, graphType, labelIndex, entryIndex, labelText, True, True, legend, lineFormat, graphics)
                Case 1

                    ' Unlike DrawGroupLegendLabels, the first and last visible groups are found by
                    ' walking GroupOrder, so they follow display order. With GroupOrder 3, 1, 2
                    ' and all groups visible, first is 3 and last is 2.
                    Dim lastShown As Integer = 0
                    For index As Integer = 1 To numGroups
                        Dim groupId As Integer = legend.GroupOrder(index)
                        If Not legend.GroupLabels(groupId).Show = 0 And legend.GroupLabels(groupId).ShowGroup = True Then
                            lastShown = groupId
                        End If
                    Next

                    Dim firstShown As Integer = 0
                    For index As Integer = 1 To numGroups
                        Dim groupId As Integer = legend.GroupOrder(index)
                        If Not legend.GroupLabels(groupId).Show = 0 And legend.GroupLabels(groupId).ShowGroup = True Then
                            firstShown = groupId
                            Exit For
                        End If
                    Next

                    entryIndex = 0
                    For position As Integer = 1 To legend.NumGLab
                        Dim groupId As Integer = legend.GroupOrder(position)
                        If Not legend.GroupLabels(groupId).Show = 0 And legend.GroupLabels(groupId).ShowGroup = True And groupId <= numGroups Then
                            groupFormat = AxisHelper.ResolveLineFormat(groupId, lineType.Line, plotLines, baseLines)

                            Dim groupText As String
                            If legend.GroupLabels(groupId).CustomLabel = 0 Then
                                ' Default group text comes from the base line settings rather than
                                ' from lineType.
                                groupText = baseLines.Group(groupId).Text
                            Else
                                groupText = legend.GroupLabels(groupId).TxT.Text
                            End If

                            Dim combiningText, variableText, labelText As String
                            ' LabelOrder 0 builds group + combining + variable text. With group
                            ' "A", combining " " and variable "CI", it gives "A CI"; order 1 gives
                            ' "CI A"; order 2 gives "A"; order 3 gives "CI".
                            Select Case legend.TextLabels(labelIndex).LabelOrder
                                Case Is = 0
                                    combiningText = legend.TextLabels(labelIndex).CombiningText
                                    variableText = legend.TextLabels(labelIndex).TxT.Text
                                    labelText = groupText + combiningText + variableText
                                Case Is = 1
                                    combiningText = legend.TextLabels(labelIndex).CombiningText
                                    variableText = legend.TextLabels(labelIndex).TxT.Text
                                    labelText = variableText + combiningText + groupText
                                Case Is = 2
                                    labelText = groupText
                                Case Is = 3
                                    variableText = legend.TextLabels(labelIndex).TxT.Text
                                    labelText = variableText
                            End Select
                            LegendLayout.DrawLegendEntry(1, graphType, labelIndex, entryIndex, labelText, groupId = firstShown, groupId = lastShown, legend, groupFormat, graphics)
                        End If
                    Next
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Fills and frames the table box, lays out its titles and calls the three-argument
    ''' DrawAtRiskTable overload. It then writes, for each visible group in GroupOrder, one cell per
    ''' reference position of TempAxis, with text built from the three count arrays.
    ''' </summary>
    Private Sub DrawAtRiskTable(ByRef plot As KMPlotType, ByRef atRiskCounts(,) As Integer, ByRef eventCounts(,) As Integer, ByRef censorCounts(,) As Integer, ByRef textHeights() As Single, ByRef textWidths() As Single, ByRef lineData() As LinePlotLineDataType, ByRef graphics As Graphics)

        Dim unused As Integer = 0
        Dim left As Integer = 0
        Dim right As Integer = 0
        Dim bottom As Integer = 0

        Dim textTop As Integer = 0
        Dim textLine As TextLineStructure
        Dim lineFormat As LineStructure

        'left, right, top, bottom
        left = plot.AtRiskTable.Table.Left
        right = plot.AtRiskTable.Table.Left + plot.AtRiskTable.Table.Width
        bottom = plot.AtRiskTable.Table.Top + plot.AtRiskTable.Table.Height

        If plot.AtRiskTable.Table.ShowFill <> 0 Then Call AxisHelper.FillRectangle(plot.AtRiskTable.Table.Transparency, plot.AtRiskTable.Table.Fill, left, right, plot.AtRiskTable.Table.Top, bottom, graphics)
        If plot.AtRiskTable.Table.ShowFrame <> 0 Then Call AxisHelper.DrawBoxOutline(plot.AtRiskTable.Table.Frame, left, right, plot.AtRiskTable.Table.Top, bottom, graphics)

        'install table text
        Call LegendLayout.LayoutLegendTitles(3, plot.AtRiskTable.Table, graphics)
        Call DrawAtRiskTable(3, plot, graphics)

        'install table values
        plot.AtRiskTable.Table.EntryId = 0
        For position As Integer = 1 To plot.AtRiskTable.Table.NumGLab
            Dim groupId As Integer = plot.AtRiskTable.Table.GroupOrder(position)
            If plot.AtRiskTable.Table.GroupLabels(groupId).Show <> 0 And plot.AtRiskTable.Table.GroupLabels(groupId).ShowGroup = True And plot.AtRiskTable.Table.ShowGroups = 1 Then
                ' Each row's style is built in layers, so later settings win. It starts from a
                ' clone of group label 0 with GValues(0) style copied on, then vertical alignment
                ' comes from VertSpacingType. Colour comes from label 0 or the group's line fill,
                ' then any per-group custom font applies, and per-group custom layout comes last.
                textLine = CType(plot.AtRiskTable.Table.GroupLabels(0).TxT.Clone, TextLineStructure)
                AxisScaling.CopyTextLineStyle(plot.AtRiskTable.GValues(0).TxT, textLine)
                Select Case plot.AtRiskTable.Table.VertSpacingType
                    Case Is = 0
                        textLine.VertAlign(0) = 1
                    Case Is = 1
                        textLine.VertAlign(0) = 0
                End Select

                Select Case plot.AtRiskTable.GValueColorSource
                    Case 0
                        textLine.Color = plot.AtRiskTable.Table.GroupLabels(0).TxT.Color
                    Case 1
                        lineFormat = AxisHelper.GetLineFormat(groupId, plot.PlotLines(1).PlotLine.Line)
                        ' With colour source 1, the text takes the group's line fill colour and
                        ' transparency, so each row matches its curve.
                        textLine.Color = AxisScaling.GetFillArgb(lineFormat.Fill)
                        textLine.Transparency = lineFormat.Transparency
                End Select

                If plot.AtRiskTable.Table.GroupLabels(groupId).CustomFont <> 0 Then
                    textLine.Font = plot.AtRiskTable.Table.GroupLabels(groupId).TxT.Font
                    textLine.Color = plot.AtRiskTable.Table.GroupLabels(groupId).TxT.Color
                    textLine.Transparency = plot.AtRiskTable.Table.GroupLabels(groupId).TxT.Transparency
                End If

                If plot.AtRiskTable.GValues(groupId).CustomLayout <> 0 Then
                    AxisScaling.CopyTextLineStyle(plot.AtRiskTable.GValues(groupId).TxT, textLine)
                End If
                ' EntryId is incremented only for drawn groups, so the first visible group uses
                ' Entry(1) and hidden groups leave no gap.
                plot.AtRiskTable.Table.EntryId = plot.AtRiskTable.Table.EntryId + 1
                For refIndex As Integer = 1 To plot.AtRiskTable.TempAxis.Ref.NumRefs
                    textLine.Text = FormatAtRiskCell(groupId, refIndex, atRiskCounts, eventCounts, censorCounts, plot)
                    ' Example: Top 100, MarginInside(2) 4, THeightTitle 20, SpacingBefore 6 and
                    ' Entry Vert 15 give 145. A text height of 20 adds CInt(1.0) = 1, so textTop
                    ' is 146.
                    textTop = CInt(CSng(plot.AtRiskTable.Table.Top + plot.AtRiskTable.Table.MarginInside(2) + plot.AtRiskTable.Table.THeightTitle + plot.AtRiskTable.Table.SpacingBefore + plot.AtRiskTable.Table.Entry(plot.AtRiskTable.Table.EntryId).Vert)) + CInt(textHeights(refIndex) * 0.05)
                    ' Cell x is the TempAxis major tick position for this reference index plus
                    ' ShiftH. Widths and heights are indexed by reference, so a column shares its
                    ' size across groups.
                    PlotFormFactory.DrawTextLine(textLine, textWidths(refIndex), textHeights(refIndex), plot.AtRiskTable.TempAxis.TickInfo.MajorPositions(refIndex).X + plot.AtRiskTable.Table.ShiftH, textTop, plot.AtRiskTable.TempAxis.WhichAxis, graphics)
                Next
            End If
        Next
    End Sub

#End Region

End Module
End Namespace
