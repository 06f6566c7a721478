' Draws the legend and extra reference symbols of a bar chart, and holds helpers that rescale
' plotted Y values, decide whether extension lines are drawn and pad bar fill bounds. The
' box-level DrawLegend fills and frames the legend, lays out its titles, then calls
' DrawLegendEntries with pass 3. That routine walks the entry order and sends group entries to the
' overloaded DrawLegend. The overload runs in numbered passes sharing state on the LegendType:
' pass 1 measures text and symbols onto each group label, pass 2 records widths and heights in
' legend.Entry, pass 3 draws them. legend.EntryId and VertPosition are running counters across
' passes.
Imports Reporting.LegendStructures
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module BarChartRenderer


    ''' <summary>
    ''' Places each extra reference symbol at its stored data location, converted through the axis
    ''' scale into drawing coordinates.
    ''' </summary>
    Friend Sub DrawExtraSymbols(ByVal chart As BarChartStructure, ByRef gr As Graphics)
        Dim refIndex As Integer
        For refIndex = 1 To chart.ExtraSymbols.NumRefs
            ' The product is zero when either flag is zero, so a reference is drawn only when both
            ' Active and Valid are nonzero.
            If chart.ExtraSymbols.Ref(refIndex).Active * chart.ExtraSymbols.Ref(refIndex).Valid = 0 Then Continue For
            Dim horzAxis As Integer
            Dim vertAxis As Integer
            ' Rotation swaps which axes (0 and 2) serve as horizontal and vertical, so LocationX
            ' is read against axis 0 on a rotated chart and axis 2 otherwise.
            If chart.Meta.Rotated Then
                horzAxis = 0
                vertAxis = 2
            Else
                horzAxis = 2
                vertAxis = 0
            End If
            ' The stored location is unscaled with the axis scale and log base, then mapped to a
            ' device coordinate with the axis intercept and slope.
            Dim xValue As Double = PlotFormFactory.UnscaleValue(CDbl(chart.ExtraSymbols.Ref(refIndex).LocationX), chart.Axis(horzAxis).Scale, chart.Axis(horzAxis).LogBaseId)
            Dim xPos As Single = ChartRenderer2.LinearValue(xValue, xValue, chart.Axis(horzAxis).Intercept, chart.Axis(horzAxis).Slope)
            Dim yValue As Double = PlotFormFactory.UnscaleValue(CDbl(chart.ExtraSymbols.Ref(refIndex).LocationY), chart.Axis(vertAxis).Scale, chart.Axis(vertAxis).LogBaseId)
            Dim yPos As Single = ChartRenderer2.LinearValue(yValue, yValue, chart.Axis(vertAxis).Intercept, chart.Axis(vertAxis).Slope)
            ' Swapping the arguments on a rotated chart means the first drawing coordinate comes
            ' from axis 2 in both orientations; rotation changes only whether it is fed by
            ' LocationX or LocationY.
            If chart.Meta.Rotated Then
                AxisHelper.DrawSymbol(chart.ExtraSymbols.Group(refIndex), yPos, xPos, gr)
            Else
                AxisHelper.DrawSymbol(chart.ExtraSymbols.Group(refIndex), xPos, yPos, gr)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Draws the legend box and its contents using sizes and offsets already stored on
    ''' chart.Legend, because only the drawing pass (3) runs here.
    ''' </summary>
    Friend Sub DrawLegend(ByVal chart As BarChartStructure, ByRef gr As Graphics)

        Dim legendLeft As Integer = chart.Legend.Left
        If chart.Legend.ShowLegend = 0 Then Exit Sub
        Dim legendBottom As Integer
        ' Right and bottom edges come from position plus size, e.g. Left 100 and Width 80 give a
        ' right edge of 180.
        Dim legendRight As Integer = chart.Legend.Left + chart.Legend.Width
        legendBottom = chart.Legend.Top + chart.Legend.Height
        ' Fill is drawn before the frame so the outline stays visible on top of the background.
        If chart.Legend.ShowFill Then AxisHelper.FillRectangle(chart.Legend.Transparency, chart.Legend.Fill, legendLeft, legendRight, chart.Legend.Top, legendBottom, gr)
        If chart.Legend.ShowFrame Then AxisHelper.DrawBoxOutline(chart.Legend.Frame, legendLeft, legendRight, chart.Legend.Top, legendBottom, gr)
        LegendLayout.LayoutLegendTitles(3, chart.Legend, gr)
        DrawLegendEntries(3, chart, gr)
    End Sub


    ''' <summary>
    ''' Resets EntryId so every pass numbers entries from the same start; the overload increments it
    ''' before use, so the first entry uses slot 1. Chart is passed ByRef so updates to chart.Legend
    ''' reach the caller's value.
    ''' </summary>
    Friend Sub DrawLegendEntries(ByVal pass As Integer, ByRef chart As BarChartStructure, ByRef gr As Graphics)
        chart.Legend.EntryId = 0
        ' The upper bound is inclusive, so NumEntryOrder + 1 slots are read; codes 0, 1 and 2
        ' select group entries, line labels and symbol labels, and any other code is skipped.
        For orderIndex As Integer = 0 To chart.Legend.NumEntryOrder
            Select Case chart.Legend.EntryOrder(orderIndex)
                Case 0
                    ' The form type picks whether Grp1 or Grp2 counts and names label the groups;
                    ' any other form type adds no group entries.
                    Select Case chart.Formtype
                    Case _FormType.BarChartFrm1
                        DrawLegend(pass, chart.Formtype, chart.BoxData.NumGrp1s, chart.BarS.FillGroups, chart.BarS.Border.Line, chart.BarS.SymGroups, chart.BoxData.Grp1Name, chart.Legend, chart.BarS.BarOrDot, gr)
                    Case _FormType.BarChartFrm2
                        DrawLegend(pass, chart.Formtype, chart.BoxData.NumGrp2s, chart.BarS.FillGroups, chart.BarS.Border.Line, chart.BarS.SymGroups, chart.BoxData.Grp2Name, chart.Legend, chart.BarS.BarOrDot, gr)
                    End Select
                Case 1
                    LegendLayout.DrawLineGroupLabels(pass, chart.NumLines, chart.Legend, chart.ExtraLines, chart.Line, gr)
                Case 2
                    LegendLayout.DrawSymbolLabels(pass, chart.Legend, chart.ExtraSymbols, gr)
                Case Else
                    Continue For
            End Select
        Next
    End Sub


    ''' <summary>
    ''' Handles one group entry per visible group label for the given pass. Pass 1 measures title,
    ''' text and symbol and stores them on the group label; pass 2 reads those back and fills
    ''' legend.Entry; pass 3 draws. Passes must run in order, since later passes read TWidth,
    ''' THeight, TitleWidth, TitleHeight and SymRadius that pass 1 stores.
    ''' </summary>
    Friend Sub DrawLegend(ByVal pass As Integer, ByVal formType As _FormType, ByVal numGroups As Integer, ByVal fillGroups As FillGroupsStructure,
       ByVal lineGroups As LineGroupsStructure, ByVal symGroups As SymbolGroupsStructure, ByVal groupNames As String(), ByRef legend As LegendType, ByVal barOrDot As _BarOrDot, ByRef gr As Graphics)
        Dim labelText As TextLineStructure
        Dim textHeight As Single
        Dim titleText As TextLineStructure
        Dim titleHeight As Single, titleWidth As Single, textWidth As Single, entryHeight As Single
        Dim symbol As SymbolStructure
        If Not legend.ShowGroupsInLegend Then Exit Sub
        ' Arrays are allocated up front because the text structures may be read without ever being
        ' replaced by a Clone below.
        labelText.AllocateArrays()
        titleText.AllocateArrays()
        Dim column As Integer = 0
        Dim groupIndex, orderIndex, entryCount As Integer
        Dim lineFormat As LineStructure
        Dim fillFormat As FillStructure
        Dim symX, symY, baseSize, sizeFactor, symRadius, boxRadius, textX, rowHeight As Single
        Dim textY, entryTop As Integer
        Dim titleX, entryWidth, heightDiff, textHeightDiff As Single
        ' Entries follow legend.GroupOrder rather than group index; GroupLabels(0) acts as the
        ' template for font, layout and base symbol size.
        For orderIndex = 1 To legend.NumGLab
            groupIndex = legend.GroupOrder(orderIndex)
            With legend.GroupLabels(groupIndex)
                column = 0
                ' A skipped group neither increments EntryId nor advances VertPosition, so entry
                ' slots stay dense. All four conditions are evaluated because And does not
                ' short-circuit.
                If Not (.Show <> 0 And .ShowGroup And legend.ShowGroups = 1 And groupIndex <= numGroups) Then Continue For
                Dim fillSelection As FillFormatStructure = AxisHelper.SelectFillFormat(groupIndex, fillGroups, symGroups)
                fillFormat = fillSelection.Fill
                lineFormat = AxisHelper.GetLineFormat(groupIndex, lineGroups, fillGroups)
                ' Bar mode builds the legend symbol from the group's line and fill formats with
                ' shape -4; dot mode takes the group's own formatted symbol. The symbol is rebuilt
                ' on every pass, so the border-width scaling applied in each pass does not
                ' compound.
                If barOrDot = _BarOrDot.Bar Then
                    symbol.SetDefaults(-4, AxisScaling.GetFillColor(lineFormat.Fill))
                    symbol.BorderWidth = lineFormat.Style.Width
                    symbol.BorderColorTransparency = lineFormat.Transparency
                    symbol.Fill = fillFormat.Clone()
                    symbol.FillTransparency = PlotRenderer3.GetGroupTransparency(groupIndex, fillGroups)
                Else
                    symbol = AxisHelper.FormatSymbol(groupIndex, symGroups, fillGroups)
                End If
                ' column is reset to 0 for every group before this call.
                If pass = 1 Then
                    LegendLayout.AddLegendSection(column, legend.GroupLabels(groupIndex).NewColumn, legend)
                End If
                ' titleText keeps any value from an earlier group when CustomTitle is not 1, but
                ' it is only measured or drawn when CustomTitle is 1.
                If .CustomTitle = 1 Then
                    titleText = .Title.Clone()
                End If
                ' Without a custom font the label starts from the template; GLabColorSource 1
                ' recolours it with the group's fill colour and transparency, 0 keeps the template
                ' colour, and other values leave the cloned colour as is.
                If .CustomFont = 0 Then
                    labelText = legend.GroupLabels(0).TxT.Clone()
                    Select Case legend.GLabColorSource
                    Case 0
                        labelText.Color = legend.GroupLabels(0).TxT.Color
                    Case 1
                        If barOrDot = _BarOrDot.Bar Then
                            labelText.Color = AxisScaling.GetFillArgb(fillFormat)
                            labelText.Transparency = PlotRenderer3.GetGroupTransparency(groupIndex, fillGroups)
                        Else
                            labelText.Color = AxisScaling.GetFillArgb(symbol.Fill)
                            labelText.Transparency = symbol.FillTransparency
                        End If
                    End Select
                Else
                    labelText = .TxT.Clone()
                End If
                If .CustomLayout = 0 Then
                    AxisScaling.CopyTextLineStyle(legend.GroupLabels(0).TxT, labelText)
                Else
                    AxisScaling.CopyTextLineStyle(.TxT, labelText)
                End If
                ' Vertical alignment for the label's current layout type is forced to 0, whatever
                ' the copied style held.
                labelText.VertAlign(labelText.LayType) = 0
                If .CustomLabel = 0 Then
                    labelText.Text = groupNames(groupIndex)
                    ' Only the group at DefaultStartIndex gets a suffix from the string table, and
                    ' only when more groups exist beyond that index.
                    If (groupIndex = GlobalSettings.DefaultStartIndex And numGroups > GlobalSettings.DefaultStartIndex) Then
                        labelText.Text = groupNames(groupIndex) + StringTable.ReadString(393449)
                    End If
                Else
                    labelText.Text = legend.GroupLabels(groupIndex).TxT.Text
                End If
                ' Incremented before the pass-specific work, so all of it for this group reads and
                ' writes slot EntryId.
                legend.EntryId += 1
                Select Case pass
                    Case 1

                        'get the dimensions of the text and the symbol
                        legend.NumEntries += 1
                        ' Pass 1 stores measurements on the group label; MaxTHeight tracks the
                        ' tallest label text for the offset applied in pass 3.
                        If .CustomTitle = 1 Then
                            Call ChartRenderer2.MeasureTextLine(titleText, .TitleWidth, .TitleHeight, gr)
                        Else
                            .TitleWidth = 0
                            .TitleHeight = 0
                        End If
                        titleHeight = .TitleHeight : titleWidth = .TitleWidth
                        Call ChartRenderer2.MeasureTextLine(labelText, .TWidth, .THeight, gr)
                        If .THeight > legend.MaxTHeight Then legend.MaxTHeight = .THeight
                        textWidth = .TWidth : textHeight = .THeight
                        ' Sizes are percentages: a SymbolSize of 150 gives a factor of 1.5;
                        ' without CustomSize the group factor is 1.
                        baseSize = CSng(legend.GroupLabels(0).SymbolSize * 0.01)
                        If .CustomSize = 0 Then sizeFactor = 1 Else sizeFactor = CSng(.SymbolSize * 0.01)
                        Select Case legend.GLabSymDisplayType
                            Case 0
                                Select Case legend.GLabUseActualSymSize
                                    Case 0
                                        ' Example: Radius 4, baseSize 1, sizeFactor 1.5 and
                                        ' PcntSize 50 give 4 × 1 × 1.5 × 50 × 0.01 = 3; PcntSize
                                        ' is then set to 100 because the percentage is already
                                        ' folded into the radius.
                                        If symbol.PcntSize > 0 Then
                                            symbol.Radius = CSng(symbol.Radius * baseSize * sizeFactor * symbol.PcntSize * 0.01)
                                        Else
                                            symbol.Radius = GlobalSettings.UpdateTimeoutSeconds * baseSize * sizeFactor
                                        End If
                                        symbol.PcntSize = 100
                                    Case 1
                                        ' Radius follows text height: a 17-unit label with both
                                        ' factors at 1 gives a radius of 5. Border width scales
                                        ' with font size over 8, so a 12-point font widens it 1.5
                                        ' times.
                                        symRadius = CSng(textHeight / 3.4 * baseSize * sizeFactor)
                                        symbol.Radius = symRadius
                                        symbol.PcntSize = 100
                                        symbol.BorderWidth *= (labelText.Font.Size / 8.0F)
                                End Select
                            ' Display type 1 replaces the symbol with a shape -4 box without
                            ' border sized from text height; type 2 uses shape -1 with zero radius
                            ' and is never drawn in pass 3.
                            Case 1
                                boxRadius = CSng(textHeight / 3.4 * baseSize * sizeFactor)
                                symbol.Shape.Value = -4
                                symbol.BorderWidth = 0
                                symbol.Radius = boxRadius
                                symbol.PcntSize = 100
                            Case 2
                                symbol.Shape.Value = -1
                                symbol.BorderWidth = 0
                                symbol.Radius = 0
                                symbol.PcntSize = 100
                        End Select
                        ' Saved so passes 2 and 3 reuse the pass-1 radius instead of recomputing
                        ' it from the freshly rebuilt symbol.
                        .SymRadius = symbol.Radius
                    Case 2
                        textWidth = .TWidth : textHeight = .THeight
                        titleHeight = .TitleHeight : titleWidth = .TitleWidth
                        symbol.Radius = .SymRadius
                        symbol.PcntSize = 100
                        Select Case legend.GLabSymDisplayType
                            Case 0
                                If legend.GLabUseActualSymSize = 1 Then
                                    symbol.BorderWidth *= (labelText.Font.Size / 8.0F)
                                End If
                            Case 1
                                symbol.BorderWidth = 0
                            Case 2
                                symbol.BorderWidth = 0
                        End Select
                    ' Pass 3 also reapplies the shape for display types 1 and 2, since the rebuilt
                    ' symbol carries its original shape.
                    Case 3
                        textWidth = .TWidth : textHeight = .THeight
                        titleHeight = .TitleHeight : titleWidth = .TitleWidth
                        symbol.Radius = .SymRadius
                        symbol.PcntSize = 100
                        Select Case legend.GLabSymDisplayType
                            Case 0
                                If legend.GLabUseActualSymSize <> 1 Then Exit Select
                                symbol.BorderWidth *= (labelText.Font.Size / 8.0F)
                            Case 1
                                symbol.Shape.Value = -4
                                symbol.BorderWidth = 0
                            Case 2
                                symbol.Shape.Value = -1
                                symbol.BorderWidth = 0
                        End Select
                End Select
                ' Spacing type 0 gives uniform rows: pass 1 uses each entry's own height, later
                ' passes use MaxBoxHeight found so far. Type 1 always uses each entry's own
                ' height, text height combined with 2.8 × radius (radius 5 adds 14).
                Select Case legend.VertSpacingType
                    Case 0
                        Select Case pass
                            Case 1
                                entryHeight = CSng(SpecialFunctions.Add(CDbl(textHeight), symbol.Radius * 2.8))
                            Case 2, 3
                                entryHeight = legend.MaxBoxHeight
                        End Select
                    Case 1
                        entryHeight = CSng(SpecialFunctions.Add(CDbl(textHeight), symbol.Radius * 2.8))
                End Select

                'Adjust the size of the entry array (expanding it) in which the  width, height, etc. entry information resides
                If IsNothing(legend.Entry) Then ReDim legend.Entry(0)
                ' When EntryId passes the last index the array grows with ten spare slots, e.g.
                ' length 1 and EntryId 1 redimension to indices 0..11; Preserve keeps values
                ' written in earlier passes.
                entryCount = legend.Entry.Count - 1
                If entryCount < legend.EntryId Then
                    ReDim Preserve legend.Entry(legend.EntryId + 10)
                End If

                Select Case pass
                    Case 1
                        If legend.GroupLabels(groupIndex).ShowVertSpace <> 0 Then
                            legend.Entry(legend.EntryId).VerticalSpace = legend.GroupLabels(groupIndex).VerticalSpace
                        End If
                    Case 2
                        ' Height temporarily holds the starting VertPosition; it is replaced by
                        ' the height actually consumed once VertPosition has advanced below.
                        With legend.Entry(legend.EntryId)
                            .Height = legend.VertPosition
                            .TitleHeight = titleHeight
                            .TitleWidth = titleWidth
                            .WidthText = textWidth
                            Dim shapeValue As Integer = symbol.Shape.Value
                            ' A shape of -999 is measured by PlotRenderer3; every other shape
                            ' reserves 2.8 × radius plus the border width.
                            Select Case shapeValue
                                Case -999
                                    .WidthSymbol = PlotRenderer3.MeasureSymbolHeight(symbol, gr)
                                Case Else
                                    .WidthSymbol = CSng((symbol.Radius * 2.8 + symbol.BorderWidth))
                            End Select
                            If legend.GroupLabels(groupIndex).ShowVertSpace <> 0 Then
                                .VerticalSpace = legend.GroupLabels(groupIndex).VerticalSpace
                            End If
                        End With
                    Case 3
                        ' Orientation 1 uses the row's MaxHeight so entries sharing a row align;
                        ' otherwise each entry uses its own height.
                        If legend.Orientation = 1 Then
                            rowHeight = legend.Entry(legend.EntryId).MaxHeight
                        Else
                            rowHeight = entryHeight
                        End If
                        ' Top is the legend top plus the top inside margin, the legend title
                        ' height, spacing before and this entry's Vert offset.
                        entryTop = CInt(legend.Top + legend.MarginInside(2) + legend.THeightTitle + legend.SpacingBefore + legend.Entry(legend.EntryId).Vert)
                        If legend.GroupLabels(groupIndex).CustomTitle = 1 Then
                            entryWidth = legend.Entry(legend.EntryId).WidthEntry
                            titleX = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol
                            Call PlotFormFactory.DrawTextLine(titleText, entryWidth, titleHeight, titleX, entryTop, 1, gr)
                            ' In orientation 0 the custom title stacks above the entry; in
                            ' orientation 1 the entry instead drops by the row's MaxTitleHeight so
                            ' all entries in the row start level.
                            If legend.Orientation = 0 Then
                                entryTop = CInt(entryTop + titleHeight)
                            End If
                        End If
                        If legend.Orientation = 1 Then entryTop = CInt(entryTop + legend.Entry(legend.EntryId).MaxTitleHeight)
                        textX = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortText
                        textY = CInt(entryTop + textHeight * 0.05)
                        symX = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol + legend.Entry(legend.EntryId).SymbolSpace / 2
                        ' The symbol is centred in its reserved space horizontally and placed just
                        ' below mid-row vertically.
                        symY = CSng(entryTop + rowHeight / 2.1)
                        ' Shorter text is centred in the row, e.g. rowHeight 30 and textHeight 20
                        ' move it down 5.
                        If textHeight < rowHeight Then
                            heightDiff = Math.Abs(rowHeight - textHeight)
                            textY = CInt(textY + heightDiff * 0.5)
                        End If
                        ' Text shorter than the tallest label shifts right by 15% of the
                        ' difference, e.g. 20 versus 10 adds 1.5.
                        If textHeight < legend.MaxTHeight Then
                            textHeightDiff = Math.Abs((legend.MaxTHeight - textHeight))
                            textX = CSng(textX + textHeightDiff * 0.15)
                        End If
                        Call PlotFormFactory.DrawTextLine(labelText, textWidth, entryHeight, textX, textY, 1, gr)
                        If legend.GLabSymDisplayType <> 2 Then
                            AxisHelper.DrawSymbol(symbol, symX, symY, gr)
                        End If
                End Select
                ' VertPosition advances by the same height rule as above, then by spacing before
                ' and after, plus any custom vertical space when orientation is 0.
                Select Case legend.VertSpacingType
                    Case 0
                        Select Case pass
                            Case 1
                                legend.VertPosition = CInt(legend.VertPosition + entryHeight)
                            Case 2, 3
                                legend.VertPosition = CInt(legend.VertPosition + legend.MaxBoxHeight)
                        End Select
                    Case 1
                        legend.VertPosition = CInt(legend.VertPosition + entryHeight)
                End Select
                legend.VertPosition = legend.VertPosition + (legend.SpacingBefore + legend.SpacingAfter)
                If legend.Orientation = 0 Then
                    If legend.GroupLabels(groupIndex).ShowVertSpace <> 0 Then legend.VertPosition = legend.VertPosition + legend.GroupLabels(groupIndex).VerticalSpace
                End If
                ' MaxBoxHeight grows only in passes 1 and 2; pass 2 also turns Entry.Height into
                ' the distance VertPosition moved for this entry.
                Select Case pass
                    Case 2
                        If entryHeight > legend.MaxBoxHeight Then legend.MaxBoxHeight = entryHeight
                        legend.Entry(legend.EntryId).Height = legend.VertPosition - legend.Entry(legend.EntryId).Height
                    Case 1
                        If entryHeight > legend.MaxBoxHeight Then
                            legend.MaxBoxHeight = entryHeight
                        End If
                End Select
            End With
        Next
    End Sub


    ''' <summary>
    ''' Rescales each point's Y from the axis's nice data range onto its axis range and recomputes
    ''' dataMin and dataMax from the rescaled values. The axis is cloned so the range computation
    ''' works on its own copy of axis.
    ''' </summary>
    Private Sub ScaleDataRange(ByVal numPoints As Integer, ByVal numGroups As Integer, ByRef dataMin As Double, ByRef dataMax As Double,
        ByRef positiveSums As Double(,), ByRef negativeSums As Double(,), ByRef axis As AxisParmsType, ByRef points As PlotArrayType(), ByVal barOrDot As Integer)

        Dim scaleAxis As AxisParmsType = axis.Clone

        scaleAxis.Ref.DataMax = dataMax
        scaleAxis.Ref.DataMin = dataMin
        PlotFormFactory.ApplyAxisScale(scaleAxis, scaleAxis, dataMin, dataMax, False)
        PlotRenderer3.ComputeAxisRange(scaleAxis)
        Dim axisMax As Double = scaleAxis.Ref.Maximum
        Dim niceMax As Double = scaleAxis.Ref.DataMaxNice
        Dim axisMin As Double = scaleAxis.Ref.Minimum
        Dim niceMin As Double = scaleAxis.Ref.DataMinNice

        ' Mode 2 stacks values, so both ends start at 0 and the range always includes zero;
        ' otherwise the extremes start reversed so the first valid point sets both.
        If barOrDot = 2 Then
            niceMin = 0
            axisMin = 0
            dataMin = 0
            dataMax = 0
        Else
            dataMin = 1.0E+308
            dataMax = -1.0E+308
        End If
        ' Linear map, e.g. nice range 0..100 onto axis range 0..50 gives factor 0.5, turning Y 40
        ' into 20.
        Dim factor As Double = (axisMax - axisMin) / (niceMax - niceMin)


        Dim posSums(numGroups, 0) As Double
        Dim negSums(numGroups, 0) As Double
        For pointIndex As Integer = 1 To numPoints
            With points(pointIndex)
                ' Points with a missing Y are neither rescaled nor counted in the range.
                If .Y <> -1.7E+308 Then
                    .Y = (.Y - niceMin) * factor + axisMin
                    If barOrDot <> 2 Then
                        If .Y > dataMax Then dataMax = .Y
                        If .Y < dataMin Then dataMin = .Y
                    Else
                        ' In mode 2 positive and negative values accumulate separately per Grp1,
                        ' and the range follows the running stacked totals; Grp1 must lie within
                        ' 0..numGroups.
                        If .Y > 0 Then
                            posSums(.Grp1, 0) += .Y
                        Else
                            negSums(.Grp1, 0) += .Y
                        End If
                        If posSums(.Grp1, 0) > dataMax Then dataMax = posSums(.Grp1, 0)
                        If posSums(.Grp1, 0) < dataMin Then dataMin = posSums(.Grp1, 0)
                        If negSums(.Grp1, 0) > dataMax Then dataMax = negSums(.Grp1, 0)
                        If negSums(.Grp1, 0) < dataMin Then dataMin = negSums(.Grp1, 0)
                    End If
                End If
            End With
        Next
        ' The sums are returned only in stacked mode; otherwise positiveSums and negativeSums are
        ' left as passed in.
        If barOrDot = 2 Then
            positiveSums = posSums
            negativeSums = negSums
        End If
    End Sub


    ''' <summary>
    ''' Decides whether extension lines are drawn, judging only the first line's value against the
    ''' low and high group axes. Returns False with no extension lines; otherwise an active axis
    ''' line at the same position suppresses them.
    ''' </summary>
    Private Function ShouldDrawExtensionLines(ByRef chart As BarChartStructure) As Boolean
        Dim axisMax As Double
        Dim axisMin, crossValue, lineValue As Double
        Dim result As Boolean = True
        lineValue = chart.ExtensionLines(1).Value
        axisMin = chart.Axis(chart.Meta.LoNum).Ref.Minimum
        axisMax = chart.Axis(chart.Meta.LoNum).Ref.Maximum
        If chart.NumExtensionLines <= 0 Then
            Return False
        End If
        Dim crosses As Object
        With chart.Axis(chart.Meta.LowGroup)
            If .Line.Active <> 0 Then
                ' A numeric CrossesAxis is compared with the line value directly and written back
                ' in string form.
                If IsNumeric(.CrossesAxis) Then
                    crosses = .CrossesAxis
                    crossValue = SpecialFunctions.ToDouble2(crosses)
                    .CrossesAxis = CStr(crosses)
                    If crossValue = lineValue Then result = False
                ElseIf lineValue = axisMin Then
                    If chart.Meta.iExtend(chart.Meta.HighGroup) = 0 Then result = False
                ElseIf lineValue < axisMin Then
                    result = False
                End If
            End If
        End With
        With chart.Axis(chart.Meta.HighGroup)
            If .Line.Active = 0 Then Return result
            If IsNumeric(.CrossesAxis) Then
                crosses = .CrossesAxis
                crossValue = SpecialFunctions.ToDouble2(crosses)
                .CrossesAxis = CStr(crosses)
                If crossValue = lineValue Then result = False
            ElseIf lineValue = axisMax Then
                If chart.Meta.iExtend(chart.Meta.LowGroup) = 0 Then result = False
            ElseIf lineValue > axisMax Then
                result = False
            End If
        End With
        Return result
    End Function


    ''' <summary>
    ''' Pads the bar fill bounds by 1% of their span toward the first extension line, so low 0 and
    ''' high 200 give a margin of 2.
    ''' </summary>
    Private Sub AdjustBarFillBounds(ByRef lowValue As Double, ByRef highValue As Double, ByRef chart As BarChartStructure)
        Dim margin As Double
        margin = (highValue - lowValue) / 100
        ' Padding applies only to the first plot kind or to bar mode; direction Zero changes
        ' nothing.
        If chart.PlotType = PlotKind.First Or chart.BarS.BarOrDot = _BarOrDot.Bar Then
            Select Case chart.BarFillDirection
                Case _BarFillDirection.Zero
                Case _BarFillDirection.Up
                    ' Up extends the high bound only while it sits below the extension line value;
                    ' Down lowers the low bound only while it sits above it.
                    If highValue < chart.ExtensionLines(1).Value Then
                        highValue = highValue + margin
                    End If
                Case _BarFillDirection.Down
                    If lowValue > chart.ExtensionLines(1).Value Then
                        lowValue = lowValue - margin
                    End If
            End Select
        End If
    End Sub

End Module
End Namespace
