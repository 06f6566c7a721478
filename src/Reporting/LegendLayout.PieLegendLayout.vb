' Lays out, measures and draws legend entries and legend titles in three passes selected by the
' pass argument. Pass 1 measures text and symbols and tracks the largest heights. Pass 2 reuses
' those measurements to record each entry's size in the Entry array. Pass 3 draws the titles, the
' slice labels and their connecting lines. The pie routine walks its groups in the same order on
' every pass, and legend.EntryId only ever increases here, so a pass reaches the Entry slots of
' earlier passes only if EntryId starts from the same value each time.
Imports Microsoft.VisualBasic.CompilerServices
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module LegendLayout


    ''' <summary>
    ''' Handles one pass of the pie legend labels, one entry per group from 1 to numGroups, with
    ''' labelType choosing value, percent or slice text. Totals and decimal settings are worked out
    ''' again on every call. Slice angles build up in angleSum in group order, so drawing in pass 3
    ''' assumes groups map to slices in plotting order.
    ''' </summary>
    Public Sub LayoutPieLegendEntries(ByVal pieData As PieArrayType(), ByVal pass As Integer, ByVal numGroups As Integer, ByVal pieChart As PieChartType, _
                                      ByRef legend As LegendPieLabelType, ByRef canvas As Graphics, ByVal labelType As _CustomLabelType)

        Dim sumY As Double = 0
        Dim labelText As TextPieLineStructure
        Dim textHeight As Single
        Dim titleText As TextLineStructure
        Dim titleHeight As Single, titleWidth As Single, textWidth As Single
        Dim labelPosX As Integer
        Dim lineEndX As Single, lineEdgeX As Single
        Dim labelPosY As Integer
        Dim lineEndY As Single, lineEdgeY As Single, boxHeight As Single
        Dim sliceData As SliceStructure
        labelText.Initialize()
        titleText.AllocateArrays()
        Dim sliceStartAngle As Single
        Dim pointId As Integer
        Dim startAngle As Single
        Dim lineEnd As _CustomLabelType
        Dim lineStart As _LineStartType
        Dim numPoints As Integer
        Dim labelAngle As Single
        ' Slice angles are kept as 360 minus the plot's start angle, e.g. StartAngle 90 gives 270.
        ' startAngle keeps this first value as the pivot for reversed slice direction.
        Dim angleSum As Single = 360 - pieChart.PlotData.StartAngle
        startAngle = angleSum
        numPoints = pieChart.PlotData.N
        Dim sliceAngle As Single
        Dim valueX As Double, valueY As Double
        ' Sentinels so the first valid point replaces both extremes; if no point is valid they
        ' stay crossed and the auto-decimal branches below take their else path.
        Dim dataMin As Double = 1.0E+308
        Dim dataMax As Double = -1.0E+308
        Dim sliceValue As Single
        Dim groupId As Integer, lastEntryIndex As Integer
        Dim symbolPosX As Single, symbolPosY As Single
        Dim symbolScale As Single, customScale As Single
        Dim shapeRadius0 As Single, shapeRadius1 As Single, shapeRadius2 As Single
        Dim lineHorizPos As Single, entryHeight As Single
        Dim lineVertPos As Integer, vertPos As Integer
        Dim titleLeft As Single, entryWidth As Single
        Dim heightDiff As Single, textHeightDiff As Single
        Dim centerX As Single, centerY As Single
        Dim lineFormat As LineGroupsStructure
        Dim mathArgs As Object()
        Dim copyBack As Boolean()
        Dim mathResult As Object

        ' Points are indexed from 1 to N. Each is unscaled through its axis so the totals use data
        ' units, not plot coordinates.
        For pointIndex As Integer = 1 To numPoints
            valueX = PlotFormFactory.UnscaleValue(pieData(pointIndex).X, pieChart.Axis(2).Scale, pieChart.Axis(2).LogBaseId)
            valueY = PlotFormFactory.UnscaleValue(pieData(pointIndex).Y, pieChart.Axis(0).Scale, pieChart.Axis(0).LogBaseId)
            ' -1.7E+308 marks a missing value after unscaling; such points add nothing to the
            ' total or the extremes.
            If valueX <> -1.7E+308 And valueY <> -1.7E+308 Then
                sumY = sumY + Math.Abs(valueY)
                If valueY > dataMax Then dataMax = valueY
                If valueY < dataMin Then dataMin = valueY
            End If
        Next
        ' Guards the divisions by sumY below when all values are zero or missing. Percents then
        ' come out as the raw value instead of dividing by zero.
        If sumY = 0 Then sumY = 1
        ' From here valueX and valueY hold a fixed pie centre of 50,50 in data units, which pass 3
        ' maps to the canvas.
        valueX = 50
        valueY = 50

        ' With automatic decimals, the value format takes its decimal count from the data range. A
        ' single distinct value (max not above min) falls back to zero decimals. Otherwise the
        ' custom count is copied in before the format strings are rebuilt.
        If pieChart.LegendLabelsValues.LabelFormat.DecimalsAuto = True Then
            If dataMax > dataMin Then
                AxisHelper.SetAutoDecimals(dataMin, dataMax, pieChart.LegendLabelsValues.LabelFormat)
            Else
                pieChart.LegendLabelsValues.LabelFormat.NumDecimals = 0
            End If
        Else
            pieChart.LegendLabelsValues.LabelFormat.NumDecimals = pieChart.LegendLabelsValues.LabelFormat.NumCustomDecimals
        End If
        pieChart.LegendLabelsValues.LabelFormat.BuildFormatStrings()

        If pieChart.LegendLabelsPercents.LabelFormat.DecimalsAuto = True Then
            If dataMax > dataMin Then
                ' Decimals for percents come from the magnitudes scaled to 0–100, e.g. min 10, max
                ' 60, total 100 gives a range of 10 to 60.
                AxisHelper.SetAutoDecimals(100 * Math.Abs(dataMin) / sumY, 100 * Math.Abs(dataMax) / sumY, pieChart.LegendLabelsPercents.LabelFormat)
            Else
                pieChart.LegendLabelsPercents.LabelFormat.NumDecimals = 0
            End If
        Else
            pieChart.LegendLabelsPercents.LabelFormat.NumDecimals = pieChart.LegendLabelsPercents.LabelFormat.NumCustomDecimals
        End If
        pieChart.LegendLabelsPercents.LabelFormat.BuildFormatStrings()

        ' groupId indexes the per-group legend and style arrays and is capped at 100. pointId
        ' keeps the uncapped index into the point and slice-text arrays.
        For groupIndex As Integer = 1 To numGroups
            groupId = groupIndex
            pointId = groupId
            If groupId > 100 Then groupId = 100
            With legend.GLab(groupId)
                ' Entries are built only when groups are shown. Every later step of all three
                ' passes, including the VertPosition advance, is skipped otherwise.
                If legend.ShowGroups = 1 And groupId <= numGroups Then

                    ' Fill type 1 means the group inherits the base style in slot 0. The fill is
                    ' cloned so later changes to sliceData leave the chart's stored style alone.
                    If pieChart.SliceFill.Group(groupId).FillType = 1 Then
                        sliceData.Fill = pieChart.SliceFill.Group(0).Fill.Clone
                        sliceData.FillTransparency = pieChart.SliceFill.Group(0).Transparency
                    Else
                        sliceData.Fill = pieChart.SliceFill.Group(groupId).Fill.Clone
                        sliceData.FillTransparency = pieChart.SliceFill.Group(groupId).Transparency
                    End If
                    ' With slice fill turned off, the legend symbol uses the first default fill,
                    ' but the transparency chosen above is kept.
                    If pieChart.PlotData.ShowSliceFill = 0 Then
                        sliceData.Fill = GlobalSettings.DefaultGraphicsStyle.Fills(1)
                    End If
                    ' The border follows the same rule: base fill type means group 0's line style
                    ' is cloned instead of the group's own.
                    If pieChart.SliceBorder.Line.Group(groupId).FillType = _FillType.Base Then
                        sliceData.BorderLine = pieChart.SliceBorder.Line.Group(0).Clone()
                    Else
                        sliceData.BorderLine = pieChart.SliceBorder.Line.Group(groupId).Clone()
                    End If
                    sliceData.Text = pieChart.SliceText(pointId)
                    If .CustomTitle = 1 Then titleText = .Title.Clone()
                    ' Without a custom font, the label starts from group 0's text style. Its
                    ' colour then comes from the shared text (0), the slice fill (1) or the slice
                    ' border (2), taking that source's transparency in the last two cases.
                    If .CustomFont = 0 Then
                        labelText = legend.GLab(0).TxT.Clone()
                        Select Case legend.GLabColorSource
                            Case 0 : labelText.Color = legend.GLab(0).TxT.Color
                            Case 1 : labelText.Color = AxisScaling.GetFillArgb(sliceData.Fill)
                                labelText.Transparency = sliceData.FillTransparency
                            Case 2 : labelText.Color = AxisScaling.GetFillArgb(sliceData.BorderLine.Fill)
                                labelText.Transparency = sliceData.BorderLine.Transparency
                        End Select
                    Else
                        labelText = .TxT.Clone()
                    End If
                    ' This writes the rotation type into the shared group 0 text style itself, not
                    ' only into the local copy, so later groups in this loop see the changed
                    ' value.
                    If .CustomLayout = 0 Then
                        legend.GLab(0).TxT.RotationType = legend.GLabAngleAll
                        AxisScaling.CopyTextPieLineStyle(legend.GLab(0).TxT, labelText)
                    Else
                        legend.GLab(0).TxT.RotationType = 2
                        AxisScaling.CopyTextPieLineStyle(.TxT, labelText)
                        ' With a custom layout, the custom rotation setting 0 or 1 maps to
                        ' rotation type 1 or 2. Any other value keeps the rotation type copied
                        ' from the style.
                        Select Case labelText.CustomRotationType
                            Case 0
                                labelText.RotationType = 1
                            Case 1
                                labelText.RotationType = 2
                        End Select
                    End If
                    ' Vertical alignment for the current layout type is forced to 0 before
                    ' measuring, so measured and drawn text line up.
                    labelText.VertAlign(labelText.LayType) = 0
                    ' Without a custom label, the text is the formatted value, the percent, or the
                    ' slice's own text depending on labelType. Non-numeric Y gives an empty label.
                    ' A custom label uses the group's stored text.
                    If .CustomLabel = 0 Then
                        Select Case labelType
                            Case _CustomLabelType.Value
                                If IsNumeric(pieData(pointId).Y) = True Then
                                    labelText.Text = ListSamples.FormatVariant(pieData(pointId).Y, pieChart.LegendLabelsValues.LabelFormat)
                                Else
                                    labelText.Text = ""
                                End If
                            Case _CustomLabelType.Percent
                                If IsNumeric(pieData(pointId).Y) = True Then
                                    mathArgs = New Object() {pieData(pointId).Y}
                                    copyBack = New Boolean() {True}
                                    ' Calls a Math member named by a string-table entry,
                                    ' late-bound, on the point's Y value. The copyBack flag lets a
                                    ' by-reference argument update be written back into pieData.
                                    mathResult = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), mathArgs, Nothing, Nothing, copyBack)
                                    If copyBack(0) Then pieData(pointId).Y = mathArgs(0)
                                    ' The percent label formats the result divided by the total,
                                    ' e.g. 30 of a total of 100 is passed as 0.3.
                                    labelText.Text = ListSamples.FormatVariant(mathResult / sumY, pieChart.LegendLabelsPercents.LabelFormat)
                                Else
                                    labelText.Text = ""
                                End If
                            Case Else
                                labelText.Text = sliceData.Text
                        End Select
                    Else
                        labelText.Text = legend.GLab(groupId).TxT.Text
                    End If
                    ' EntryId advances once for each shown group, so Entry slots follow group
                    ' order.
                    legend.EntryId += 1

                    Select Case pass
                        Case 1
                            legend.NumEntries = legend.NumEntries + 1
                            If .CustomTitle = 1 Then
                                ChartRenderer2.MeasureTextLine(titleText, .TitleWidth, .TitleHeight, canvas)
                            Else
                                .TitleWidth = 0
                                .TitleHeight = 0
                            End If
                            titleHeight = .TitleHeight
                            titleWidth = .TitleWidth
                            ' Pass 1 measures the label into the group's TWidth/THeight and raises
                            ' MaxTHeight, which pass 3 uses to offset shorter labels.
                            ChartRenderer2.MeasureTextPieLine(labelText, .TWidth, .THeight, canvas)
                            If .THeight > legend.MaxTHeight Then
                                legend.MaxTHeight = .THeight
                            End If
                            textWidth = .TWidth
                            textHeight = .THeight

                            ' Symbol radius scales with text height, e.g. text height 17, global
                            ' size 100 and no custom size gives 17/3.4 × 1 × 1 = 5. It is stored
                            ' in SymRadius for the later passes.
                            symbolScale = legend.GLab(0).SymbolSize * 0.01
                            If .CustomSize = 0 Then customScale = 1 Else customScale = .SymbolSize * 0.01
                            Select Case legend.GLabSymDisplayType
                                Case 0
                                    shapeRadius0 = textHeight / 3.4 * symbolScale * customScale
                                    sliceData.Shape.Value = 0
                                    sliceData.BorderWidth = 0
                                    sliceData.Radius = shapeRadius0
                                    sliceData.PcntSize = 100
                                Case 1
                                    shapeRadius1 = textHeight / 3.4 * symbolScale * customScale
                                    sliceData.Shape.Value = 1
                                    sliceData.BorderWidth = 0
                                    sliceData.Radius = shapeRadius1
                                    sliceData.PcntSize = 100
                                Case 2
                                    shapeRadius2 = textHeight / 3.4 * symbolScale * customScale
                                    sliceData.Shape.Value = 2
                                    sliceData.BorderWidth = 0
                                    sliceData.Radius = shapeRadius2
                                    sliceData.PcntSize = 100
                            End Select
                            .SymRadius = sliceData.Radius
                        ' Pass 2 takes the sizes measured in pass 1 from the group's stored fields
                        ' instead of measuring again.
                        Case 2
                            textWidth = .TWidth
                            textHeight = .THeight
                            titleHeight = .TitleHeight
                            titleWidth = .TitleWidth
                            sliceData.Radius = .SymRadius
                            sliceData.PcntSize = 100
                            sliceData.BorderWidth = 0
                        ' Pass 3 also sets the symbol shape, accepting display type 3 that pass 1
                        ' does not handle.
                        Case 3
                            textWidth = .TWidth
                            textHeight = .THeight
                            titleHeight = .TitleHeight
                            titleWidth = .TitleWidth
                            sliceData.Radius = .SymRadius
                            sliceData.PcntSize = 100
                            Select Case legend.GLabSymDisplayType
                                Case 0
                                    sliceData.Shape.Value = 0
                                    sliceData.BorderWidth = 0
                                Case 1
                                    sliceData.Shape.Value = 1
                                    sliceData.BorderWidth = 0
                                Case 2
                                    sliceData.Shape.Value = 2
                                    sliceData.BorderWidth = 0
                                Case 3
                                    sliceData.Shape.Value = 3
                                    sliceData.BorderWidth = 0
                            End Select
                    End Select
                    ' Spacing type 0 gives every entry the largest box height from pass 1
                    ' (MaxBoxHeight) in passes 2 and 3. Spacing type 1 sizes each entry by its own
                    ' text plus 2.8 symbol radii.
                    Select Case legend.VertSpacingType
                        Case 0
                            Select Case pass
                                Case 1
                                    boxHeight = SpecialFunctions.Add(textHeight, sliceData.Radius * 2.8)
                                Case 2, 3
                                    boxHeight = legend.MaxBoxHeight
                            End Select
                        Case 1
                            boxHeight = SpecialFunctions.Add(textHeight, sliceData.Radius * 2.8)
                    End Select
                    ' Entry is created lazily and grown ten slots past the current id. This avoids
                    ' resizing it for every entry while keeping EntryId in range.
                    If IsNothing(legend.Entry) = True Then
                        ReDim legend.Entry(0)
                    End If
                    lastEntryIndex = legend.Entry.Count - 1
                    If lastEntryIndex < legend.EntryId Then
                        ReDim Preserve legend.Entry(legend.EntryId + 10)
                    End If
                    Select Case pass
                        Case 1
                            If legend.GLab(groupId).ShowVertSpace Then
                                legend.Entry(legend.EntryId).VerticalSpace = legend.GLab(groupId).VerticalSpace
                            End If
                        ' Pass 2 stores the entry's current vertical position in Height as a
                        ' starting mark. At the end of the pass it is turned into the entry's full
                        ' height.
                        Case 2
                            With legend.Entry(legend.EntryId)
                                .Height = legend.VertPosition
                                .TitleHeight = titleHeight
                                .TitleWidth = titleWidth
                                .WidthText = textWidth
                                Select Case sliceData.Shape.Value
                                    Case -999
                                        ' Shape -999 measures the symbol width through the slice
                                        ' label routine. Any other shape uses 2.8 radii plus the
                                        ' border width, the same multiple used for box height.
                                        .WidthSymbol = PieChartDrawing.MeasureSliceLabel(sliceData, canvas)
                                    Case Else
                                        .WidthSymbol = sliceData.Radius * 2.8 + sliceData.BorderWidth
                                End Select
                                If legend.GLab(groupId).ShowVertSpace Then
                                    .VerticalSpace = legend.GLab(groupId).VerticalSpace
                                End If
                            End With
                        ' Pass 3 needs the entry offsets Vert, HortText, HortSymbol, SymbolSpace,
                        ' MaxHeight and WidthEntry already filled in. Horizontal orientation (1)
                        ' uses the row's MaxHeight instead of the box height.
                        Case 3
                            If legend.Orientation = 1 Then
                                entryHeight = legend.Entry(legend.EntryId).MaxHeight
                            Else
                                entryHeight = boxHeight
                            End If
                            ' The top of the entry is the legend top plus inner margin, title
                            ' block height, spacing before and the entry's vertical offset.
                            vertPos = legend.Top + legend.MarginInside(2) + legend.THeightTitle + legend.SpacingBefore + legend.Entry(legend.EntryId).Vert
                            If legend.GLab(groupId).CustomTitle = 1 Then
                                entryWidth = legend.Entry(legend.EntryId).WidthEntry
                                titleLeft = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol
                                PlotFormFactory.DrawTextLine(titleText, entryWidth, titleHeight, titleLeft, vertPos, 1, canvas)
                                If legend.Orientation = 0 Then
                                    vertPos = vertPos + titleHeight
                                End If
                            End If
                            ' In horizontal orientation, text sits below the tallest title in the
                            ' row, so entries with and without titles line up.
                            If legend.Orientation = 1 Then vertPos = vertPos + (legend.Entry(legend.EntryId).MaxTitleHeight)
                            lineHorizPos = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortText
                            ' Text starts 5% of its height below the top. If it is shorter than
                            ' the entry, it is centred, e.g. entry 30 and text 20 moves it down by
                            ' 5.
                            lineVertPos = vertPos + textHeight * 0.05
                            symbolPosX = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol + legend.Entry(legend.EntryId).SymbolSpace / 2
                            symbolPosY = vertPos + entryHeight / 2.1
                            If textHeight < entryHeight Then
                                heightDiff = Math.Abs(entryHeight - textHeight)
                                lineVertPos = lineVertPos + heightDiff * 0.5
                            End If
                            ' Labels shorter than the tallest are moved right by 15% of the height
                            ' difference.
                            If textHeight < legend.MaxTHeight Then
                                textHeightDiff = Math.Abs(legend.MaxTHeight - textHeight)
                                lineHorizPos = lineHorizPos + textHeightDiff * 0.15
                            End If
                            ' The same late-bound Math call as the percent label gives the slice
                            ' size used for its angle.
                            mathArgs = New Object() {pieData(pointId).Y}
                            copyBack = New Boolean() {True}
                            mathResult = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), mathArgs, Nothing, Nothing, copyBack)
                            If copyBack(0) Then pieData(pointId).Y = mathArgs(0)
                            sliceValue = CSng(mathResult)

                            ' The fixed 50,50 centre is mapped through the axis intercept and
                            ' slope to canvas coordinates.
                            If valueX <> -1.7E+308 And valueY <> -1.7E+308 Then
                                centerX = ChartRenderer2.LinearValue(valueX, valueX, pieChart.Axis(2).Intercept, pieChart.Axis(2).Slope)
                                centerY = ChartRenderer2.LinearValue(valueY, valueY, pieChart.Axis(0).Intercept, pieChart.Axis(0).Slope)
                                ' The slice angle is its share of 360, e.g. value 30 of total 100
                                ' gives 108 degrees.
                                sliceAngle = 360 * sliceValue / sumY
                                ' Direction 0 starts each slice where the last ended. Otherwise
                                ' the slice is mirrored about the first start angle, e.g. start
                                ' 270 and a 108 degree slice give 2·270 − 378 = 162, spanning 162
                                ' to 270.
                                If pieChart.PlotData.SliceDirection = 0 Then
                                    sliceStartAngle = angleSum
                                Else
                                    sliceStartAngle = 2 * startAngle - (angleSum + sliceAngle)
                                End If
                                ' The label is placed at the slice's middle angle, e.g. 270 + 54 =
                                ' 324.
                                labelAngle = sliceStartAngle + sliceAngle / 2
                                ' The line start and end references come from the group only when
                                ' it has custom start or end set. Otherwise group 0's references
                                ' are used.
                                If pieChart.ConnectingLines.GLine(groupId).CustomStart <> 0 Then
                                    lineStart = pieChart.ConnectingLines.GLine(groupId).StartReference
                                Else
                                    lineStart = pieChart.ConnectingLines.GLine(0).StartReference
                                End If
                                If pieChart.ConnectingLines.GLine(groupId).CustomEnd <> 0 Then
                                    lineEnd = pieChart.ConnectingLines.GLine(groupId).EndReference
                                Else
                                    lineEnd = pieChart.ConnectingLines.GLine(0).EndReference
                                End If
                                ' Fills in the label position and the connecting line's edge and
                                ' end points for this slice from the centre, the angles, the text
                                ' size and the extra radius.
                                PieChartDrawing.PlaceSliceLabel(pieChart, groupId, centerX, centerY, sliceStartAngle, sliceAngle, canvas, _
                                                                labelPosX, labelPosY, textWidth, boxHeight, labelText.ExtraRadius(0), labelText.RotationType, _
                                                                lineEdgeX, lineEdgeY, lineEndX, lineEndY, lineStart)
                                If .Show Then
                                    PlotFormFactory.DrawPieTextLine(labelText, textWidth, boxHeight, labelPosX, labelPosY, 1, canvas, labelAngle)
                                End If
                                If pieChart.ConnectingLines.ShowGroups Then
                                    If pieChart.ConnectingLines.GLine(groupId).Show Then
                                        ' A connecting line is drawn only when its end reference
                                        ' matches the label type being laid out. Its end follows
                                        ' the label's own shift, with vertical shifts subtracted
                                        ' because canvas Y grows downward.
                                        If lineEnd = labelType Then
                                            lineEndX += labelText.ShiftH(0)
                                            lineEndY -= labelText.ShiftV(0)
                                            If pieChart.ConnectingLines.GLine(groupId).CustomFormat Then
                                                lineFormat = pieChart.ConnectingLines.GLine(groupId).LineFormat.Clone()
                                            Else
                                                lineFormat = pieChart.ConnectingLines.GLine(0).LineFormat.Clone()
                                            End If
                                            ' Custom start and end add per-group shifts to the
                                            ' computed points, again subtracting the vertical
                                            ' ones.
                                            If pieChart.ConnectingLines.GLine(groupId).CustomStart <> 0 Then
                                                lineEdgeX += pieChart.ConnectingLines.GLine(groupId).ShiftStartX
                                                lineEdgeY -= pieChart.ConnectingLines.GLine(groupId).ShiftStartY
                                            End If
                                            If pieChart.ConnectingLines.GLine(groupId).CustomEnd <> 0 Then
                                                lineEndX += pieChart.ConnectingLines.GLine(groupId).ShiftEndX
                                                lineEndY -= pieChart.ConnectingLines.GLine(groupId).ShiftEndY
                                            End If
                                            AxisHelper.DrawGroupedSegment(2, lineEdgeX, lineEdgeY, lineEndX, lineEndY, lineFormat, canvas)
                                        End If
                                    End If
                                End If
                                ' angleSum advances even when the label is hidden, so the
                                ' following slices keep their angles.
                                angleSum += sliceAngle
                            End If
                    End Select
                    ' VertPosition advances by the same height rule used for boxHeight, so pass 2
                    ' heights match what pass 3 draws.
                    Select Case legend.VertSpacingType
                        Case 0
                            Select Case pass
                                Case 1
                                    legend.VertPosition = legend.VertPosition + boxHeight
                                Case 2, 3
                                    legend.VertPosition = legend.VertPosition + legend.MaxBoxHeight
                            End Select
                        Case 1
                            legend.VertPosition = legend.VertPosition + boxHeight
                    End Select

                    ' The spacing before and after each entry is always added. A group's extra
                    ' vertical space is added only in vertical orientation (0).
                    legend.VertPosition = legend.VertPosition + (legend.SpacingBefore + legend.SpacingAfter)
                    If legend.Orientation = 0 Then
                        If legend.GLab(groupId).ShowVertSpace Then
                            legend.VertPosition = legend.VertPosition + legend.GLab(groupId).VerticalSpace
                        End If
                    End If
                    ' MaxBoxHeight can grow in passes 1 and 2 but is left alone in pass 3, so
                    ' drawing uses a fixed value.
                    Select Case pass
                        Case 3
                        Case 1
                            If boxHeight > legend.MaxBoxHeight Then
                                legend.MaxBoxHeight = boxHeight
                            End If
                        Case 2
                            If boxHeight > legend.MaxBoxHeight Then
                                legend.MaxBoxHeight = boxHeight
                            End If
                            ' Turns the start mark into the entry's height, i.e. everything
                            ' VertPosition advanced by for this entry, spacing included.
                            legend.Entry(legend.EntryId).Height = legend.VertPosition - legend.Entry(legend.EntryId).Height
                    End Select
                End If
            End With
        Next

    End Sub
    ''' <summary>
    ''' Handles one pass of the legend's two optional title lines, starting VertPosition at the
    ''' legend's inner top. In pass 1 it also resets the section, count and maximum-height fields
    ''' that later layout builds up.
    ''' </summary>
    Public Sub LayoutLegendTitles(ByVal pass As Integer, ByRef legend As LegendType, ByRef canvas As Graphics)

        Dim titleWidth, titleHeight As Single
        Dim label1 As TextLineStructure
        Dim label2 As TextLineStructure


        ' Works on clones so forcing the vertical alignment does not change the stored labels.
        label1 = legend.Label.Clone
        label2 = legend.Label2.Clone
        label1.VertAlign(label1.LayType) = 0
        label2.VertAlign(label2.LayType) = 0

        ' Only pass 1 clears the totals and maxima, so passes 2 and 3 keep the values pass 1
        ' measured.
        Select Case pass
            Case 1
                legend.NumSections = 0
                ReDim legend.SectionCount(legend.NumSections)
                legend.MaxTHeight = 0
                legend.MaxBoxHeight = 0
                legend.NumEntries = 0
                legend.THeightTitle = 0
                legend.TWidthTitle = 0
        End Select

        ' Every pass restarts from the inner top and left margin, so entry positions after the
        ' titles are the same in each pass.
        legend.VertPosition = legend.Top + legend.MarginInside(2)
        legend.HortPosition = legend.MarginInside(0)

        ' Each active title adds its margin above, its measured height and its margin below to
        ' VertPosition. In pass 1 the same sum goes into THeightTitle.
        If label1.Active Then
            legend.VertPosition = legend.VertPosition + label1.MarginAbove(label1.LayType)
            Select Case pass
                Case 1
                    ChartRenderer2.MeasureTextLine(label1, titleWidth, titleHeight, canvas)
                    legend.THeightTitle = titleHeight + label1.MarginAbove(label1.LayType) + label1.MarginBelow(label1.LayType)
                    legend.TWidthTitle = titleWidth
                Case 2
                    ChartRenderer2.MeasureTextLine(label1, titleWidth, titleHeight, canvas)
                Case 3
                    ChartRenderer2.MeasureTextLine(label1, titleWidth, titleHeight, canvas)
                    ' In pass 3 the drawing width comes from SpecialFunctions.Add applied to the
                    ' inner legend width (width minus left and right margins) and the stored title
                    ' width.
                    titleWidth = SpecialFunctions.Add(CSng(legend.Width - legend.MarginInside(0) - legend.MarginInside(1)), legend.TWidthTitle)
                    PlotFormFactory.DrawTextLine(label1, titleWidth, titleHeight, legend.Left + legend.HortPosition, legend.VertPosition, 1, canvas)
            End Select
            legend.VertPosition += (titleHeight + label1.MarginBelow(label1.LayType))
        End If
        If label2.Active Then
            legend.VertPosition = legend.VertPosition + label2.MarginAbove(label2.LayType)
            Select Case pass
                Case 1
                    ChartRenderer2.MeasureTextLine(label2, titleWidth, titleHeight, canvas)
                    legend.THeightTitle = legend.THeightTitle + (titleHeight + label2.MarginAbove(label2.LayType) + label2.MarginBelow(label2.LayType))
                    ' The second title's width is combined with the first through
                    ' SpecialFunctions.Add. Its height adds onto THeightTitle, so the title block
                    ' covers both lines.
                    legend.TWidthTitle = SpecialFunctions.Add(titleWidth, legend.TWidthTitle)
                Case 2
                    ChartRenderer2.MeasureTextLine(label2, titleWidth, titleHeight, canvas)
                Case 3
                    ChartRenderer2.MeasureTextLine(label2, titleWidth, titleHeight, canvas)
                    titleWidth = SpecialFunctions.Add(CSng(legend.Width - legend.MarginInside(0) - legend.MarginInside(1)), legend.TWidthTitle)
                    PlotFormFactory.DrawTextLine(label2, titleWidth, titleHeight, legend.Left + legend.HortPosition, legend.VertPosition, 1, canvas)
            End Select
            ' VertPosition ends below the last active title, ready for the entries that follow.
            legend.VertPosition += (titleHeight + label2.MarginBelow(label2.LayType))
        End If

    End Sub
End Module
End Namespace
