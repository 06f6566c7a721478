' Draws a mosaic plot's legend and its extra reference symbols onto a Graphics surface, and also
' holds helpers for stacked-range rescaling, deciding whether extension lines are shown, and
' widening a range for bar fills. Group legend entries come from one routine that is run with a
' stage number. Stage 1 measures labels and symbols and grows row heights. Stage 2 stores each
' entry's height and widths in legend.Entry. Stage 3 draws text and symbols at offsets read back
' from those entries. Values carried between passes live on the legend (EntryId, VertPosition,
' MaxBoxHeight, MaxTHeight and per-label sizes), so every pass must walk the same entry order.
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module MosaicPlotting


    ''' <summary>
    ''' Places each extra symbol by unscaling its stored X and Y locations through the chosen axes
    ''' and mapping them to device positions with each axis's intercept and slope.
    ''' </summary>
    Friend Sub DrawExtraSymbols(ByVal plot As MosaicPlotStructure, ByRef gr As Graphics)
        Dim symbolId, xAxisId, yAxisId As Integer
        Dim xPos, yPos As Single
        Dim xValue, yValue As Double
        ' Symbols are numbered from 1 to NumRefs, and index 0 is never drawn.
        For symbolId = 1 To plot.ExtraSymbols.NumRefs
            With plot.ExtraSymbols
                ' The product is nonzero only when both Active and Valid are nonzero, so a symbol
                ' is skipped if either flag is clear.
                If .Ref(symbolId).Active * .Ref(symbolId).Valid Then
                    ' In a rotated plot the axis indices 0 and 2 swap roles, and the call below
                    ' passes the two positions in swapped order to match.
                    If plot.Meta.Rotated Then
                        xAxisId = 0
                        yAxisId = 2
                    Else
                        xAxisId = 2
                        yAxisId = 0
                    End If
                    With plot.Axis(xAxisId)
                        ' Location values are stored in axis scale units, so they are unscaled
                        ' with the axis's Scale and LogBaseId before the linear mapping.
                        xValue = PlotFormFactory.UnscaleValue(CDbl(plot.ExtraSymbols.Ref(symbolId).LocationX), .Scale, .LogBaseId)
                        xPos = ChartRenderer2.LinearValue(xValue, xValue, .Intercept, .Slope)
                    End With
                    With plot.Axis(yAxisId)
                        yValue = PlotFormFactory.UnscaleValue(CDbl(plot.ExtraSymbols.Ref(symbolId).LocationY), .Scale, .LogBaseId)
                        yPos = ChartRenderer2.LinearValue(yValue, yValue, .Intercept, .Slope)
                    End With
                    If plot.Meta.Rotated Then
                        AxisHelper.DrawSymbol(.Group(symbolId), yPos, xPos, gr)
                    Else
                        AxisHelper.DrawSymbol(.Group(symbolId), xPos, yPos, gr)
                    End If

                End If
            End With
        Next symbolId
    End Sub
    ''' <summary>
    ''' Paints the legend box and then runs only the drawing pass (stage 3). It relies on earlier
    ''' passes having filled the entry sizes and positions on plot.Legend.
    ''' </summary>
    Friend Sub DrawLegend(ByVal plot As MosaicPlotStructure, ByRef gr As Graphics)
        Dim left, right, bottom As Integer
        left = plot.Legend.Left
        ' When ShowLegend is off, nothing is drawn, not even the fill or the frame.
        If plot.Legend.ShowLegend Then
            right = plot.Legend.Left + plot.Legend.Width
            bottom = plot.Legend.Top + plot.Legend.Height
            With plot.Legend
                ' The fill is painted before the frame so the outline stays visible on top of it.
                If .ShowFill Then AxisHelper.FillRectangle(.Transparency, .Fill, left, right, .Top, bottom, gr)
                If .ShowFrame Then AxisHelper.DrawBoxOutline(.Frame, left, right, .Top, bottom, gr)
            End With

            ' Titles are handled before entries, because entry positions include the legend title
            ' height (THeightTitle).
            LegendLayout.LayoutLegendTitles(3, plot.Legend, gr)
            DrawLegendEntries(3, plot, gr)

        End If

    End Sub
    ''' <summary>
    ''' Walks the legend's entry order and sends each category to its own routine for the given
    ''' stage. Order value 0 means the group entries of one factor, 1 means line-group labels and 2
    ''' means extra-symbol labels.
    ''' </summary>
    Friend Sub DrawLegendEntries(ByVal stage As Integer, ByRef plot As MosaicPlotStructure, ByRef gr As Graphics)
        Dim orderId As Integer
        With plot.Legend
            ' EntryId is reset so each pass numbers entries from 1 in the same order. Because
            ' categories share this counter, entries measured in one pass line up with the same
            ' slots in later passes.
            .EntryId = 0
            ' The loop bound is inclusive, so NumEntryOrder is the last index used, not a count.
            For orderId = 0 To .NumEntryOrder
                Select Case .EntryOrder(orderId)
                    Case 0
                        ' LegendFactorNo picks which grouping factor's count and names feed the
                        ' legend. Any value outside 1 to 4 adds no group entries.
                        Select Case plot.MPD.LegendFactorNo
                            Case 1
                                DrawLegendEntries(stage, plot.Formtype, plot.MPD.NumGrp1s, plot.BarS.FillGroups, plot.BarS.Border.Line, plot.BarS.SymGroups, plot.MPD.Grp1Name, plot.Legend, plot.BarS.BarOrDot, gr)
                            Case 2
                                DrawLegendEntries(stage, plot.Formtype, plot.MPD.NumGrp2s, plot.BarS.FillGroups, plot.BarS.Border.Line, plot.BarS.SymGroups, plot.MPD.Grp2Name, plot.Legend, plot.BarS.BarOrDot, gr)
                            Case 3
                                DrawLegendEntries(stage, plot.Formtype, plot.MPD.NumGrp3s, plot.BarS.FillGroups, plot.BarS.Border.Line, plot.BarS.SymGroups, plot.MPD.Grp3Name, plot.Legend, plot.BarS.BarOrDot, gr)
                            Case 4
                                DrawLegendEntries(stage, plot.Formtype, plot.MPD.NumGrp4s, plot.BarS.FillGroups, plot.BarS.Border.Line, plot.BarS.SymGroups, plot.MPD.Grp4Name, plot.Legend, plot.BarS.BarOrDot, gr)
                        End Select
                    Case 1

                        LegendLayout.DrawLineGroupLabels(stage, plot.NumLines, plot.Legend, plot.ExtraLines, plot.Line, gr)

                    Case 2


                        LegendLayout.DrawSymbolLabels(stage, plot.Legend, plot.ExtraSymbols, gr)

                End Select

            Next orderId
        End With
    End Sub
    ''' <summary>
    ''' Handles one pass over the group labels of a single factor. For each shown group it builds a
    ''' legend symbol and a label from that group's fill, line and symbol formats. Depending on
    ''' stage, it then measures them, records entry sizes, or draws them, and it always advances
    ''' legend.VertPosition. GroupLabels(0) holds the defaults (font, layout, colour, symbol size)
    ''' used when a label has no custom setting.
    ''' </summary>
    Friend Sub DrawLegendEntries(ByVal stage As Integer, ByVal formType As ZENDEZO.Enums._FormType, ByVal numGroups As Integer, ByVal fillGroups As FillGroupsStructure, ByVal lineGroups As LineGroupsStructure, ByVal symGroups As SymbolGroupsStructure, ByVal groupNames As String(), ByRef legend As LegendType, ByVal barOrDot As ZENDEZO.Enums._BarOrDot, ByRef gr As Graphics)
        With legend
            If .ShowGroupsInLegend Then
                Dim textHeight As Single 'Height of the label text
                Dim symbol As SymbolStructure
                Dim fill As FillStructure
                Dim lineFmt As LineStructure

                Dim titleText As TextLineStructure
                Dim titleHeight As Single 'Tmp vars to store entries width and heights. 
                Dim titleWidth As Single
                Dim textWidth As Single
                Dim boxHeight As Single

                Dim labelText As TextLineStructure

                ' titleText is only assigned and used when a label's CustomTitle is 1.
                titleText.AllocateArrays()
                labelText.AllocateArrays() 'This variable is used as a temp storage or a copy of a legend title object. It is NOT used to store anything from the array/list of legend group titles. 

                Dim Ctr As Integer = 0
                Dim groupId As Integer
                ' Labels are visited in GroupOrder, and GroupOrder yields the group index. Only
                ' that group index addresses GroupLabels, groupNames and the formats.
                For orderId As Integer = 1 To .NumGLab 'Labels order in increasing order. 
                    groupId = (.GroupOrder(orderId))
                    Ctr = 0
                    With .GroupLabels(groupId)
                        ' A group is listed only when its label is shown, ShowGroup is set, the
                        ' legend shows groups (ShowGroups = 1) and the index does not exceed
                        ' numGroups. Groups beyond the factor's count are skipped.
                        If (.Show <> 0) And (.ShowGroup) And (legend.ShowGroups = 1) And (groupId <= numGroups) Then 'DO NOT USE orderId

                            With AxisHelper.SelectFillFormat(groupId, fillGroups, symGroups)
                                fill = .Fill
                            End With
                            lineFmt = AxisHelper.GetLineFormat(groupId, lineGroups)

                            ' For bars the legend symbol is a filled square (shape -4). Its border
                            ' width and transparency come from the group's line format, and its
                            ' fill is a clone of the group fill. Dot plots use the group's
                            ' formatted symbol instead.
                            If barOrDot = ZENDEZO.Enums._BarOrDot.Bar Then
                                symbol.SetDefaults(-4, AxisScaling.GetFillColor(lineFmt.Fill))
                                symbol.BorderWidth = lineFmt.Style.Width
                                symbol.BorderColorTransparency = lineFmt.Transparency
                                symbol.Fill = fill.Clone
                                symbol.FillTransparency = CInt(PlotRenderer3.GetGroupTransparency(groupId, fillGroups))
                            Else
                                symbol = AxisHelper.FormatSymbol(groupId, symGroups, fillGroups)
                            End If

                            ' Legend sections and columns are set up only in the measuring pass.
                            ' This honours each label's NewColumn flag.
                            If stage = 1 Then
                                Call LegendLayout.AddLegendSection(Ctr, legend.GroupLabels(groupId).NewColumn, legend)
                            End If

                            If (.CustomTitle = 1) Then
                                titleText = .Title.Clone
                            End If

                            ' If there is no custom font, the label starts from the default label
                            ' text. GLabColorSource then picks either the default text colour (0)
                            ' or the group's fill colour and transparency (1), so the text matches
                            ' its swatch.
                            If (.CustomFont = 0) Then
                                labelText = legend.GroupLabels(0).TxT.Clone
                                Select Case legend.GLabColorSource
                                    Case 0
                                        labelText.Color = legend.GroupLabels(0).TxT.Color
                                    Case 1
                                        labelText.Color = AxisScaling.GetFillArgb(fill)
                                        labelText.Transparency = CInt(PlotRenderer3.GetGroupTransparency(groupId, fillGroups))
                                End Select

                            Else
                                labelText = .TxT.Clone
                            End If

                            ' Layout style comes from the defaults or from the label itself,
                            ' whichever CustomLayout selects. It is copied after the font choice,
                            ' so it overrides layout fields taken from the cloned text.
                            If (.CustomLayout = 0) Then
                                Call AxisScaling.CopyTextLineStyle(legend.GroupLabels(0).TxT, labelText)
                            Else

                                Call AxisScaling.CopyTextLineStyle(.TxT, labelText)
                            End If

                            ' Vertical alignment is forced to 0 for the current layout type,
                            ' because the drawing pass computes vertical centring itself.
                            labelText.VertAlign(labelText.LayType) = 0
                            If (.CustomLabel = 0) Then
                                labelText.Text = groupNames(groupId)
                                ' When the group at DefaultStartIndex is listed alongside further
                                ' groups, its name gets a suffix from the string table. A factor
                                ' with only that group shows the plain name.
                                If (groupId = GlobalSettings.DefaultStartIndex) And (numGroups > GlobalSettings.DefaultStartIndex) Then 'If it is control colour
                                    labelText.Text = groupNames(groupId) + StringTable.ReadString(393449) 'got it from contingency plot. 
                                End If

                            Else
                                labelText.Text = .TxT.Text
                            End If
                            ' EntryId advances for every listed group in every stage. This keeps
                            ' the Entry slots consistent between passes.
                            legend.EntryId = legend.EntryId + 1
                            Select Case stage
                                Case 1
                                    ' Stage 1 measures the title and label and stores the sizes on
                                    ' the label (TitleWidth/TitleHeight, TWidth/THeight), so that
                                    ' later passes reuse them. MaxTHeight tracks the tallest label
                                    ' text.
                                    legend.NumEntries = legend.NumEntries + 1
                                    If (.CustomTitle = 1) Then
                                        ChartRenderer2.MeasureTextLine(titleText, .TitleWidth, .TitleHeight, gr)
                                    Else
                                        .TitleWidth = 0
                                        .TitleHeight = 0
                                    End If

                                    titleHeight = .TitleHeight
                                    titleWidth = .TitleWidth

                                    ChartRenderer2.MeasureTextLine(labelText, .TWidth, .THeight, gr)
                                    If (.THeight > legend.MaxTHeight) Then legend.MaxTHeight = .THeight


                                    textWidth = .TWidth 'Finds the entry width. 

                                    textHeight = .THeight

                                    Dim globalScale As Single
                                    Dim groupScale As Single

                                    ' SymbolSize is a percentage, so 150 gives a scale of 1.5. A
                                    ' group's own size applies only with CustomSize set; otherwise
                                    ' groupScale is 1.
                                    globalScale = legend.GroupLabels(0).SymbolSize * 0.01

                                    If (.CustomSize = 0) Then
                                        groupScale = 1
                                    Else
                                        groupScale = .SymbolSize * 0.01
                                    End If

                                    Select Case legend.GLabSymDisplayType

                                        Case 0
                                            ' With the actual symbol size, the radius is scaled by
                                            ' both scales and by PcntSize. For example, radius 4,
                                            ' globalScale 1.5, groupScale 1 and PcntSize 50 give 4
                                            ' × 1.5 × 0.5 = 3. Without PcntSize,
                                            ' GlobalSettings.UpdateTimeoutSeconds is the base.
                                            ' PcntSize is then set to 100 so the percentage is not
                                            ' applied again.
                                            Select Case legend.GLabUseActualSymSize
                                                Case 0
                                                    If (symbol.PcntSize > 0) Then
                                                        symbol.Radius = symbol.Radius * globalScale * groupScale * symbol.PcntSize * 0.01
                                                    Else
                                                        symbol.Radius = GlobalSettings.UpdateTimeoutSeconds * globalScale * groupScale
                                                    End If
                                                    symbol.PcntSize = 100
                                                Case 1
                                                    Dim SHeight As Single
                                                    ' Text-relative sizing: a text height of 17 gives 17
                                                    ' / 3.4 = 5 before scaling. The border width grows
                                                    ' with the font, so a 12 pt font multiplies it by
                                                    ' 1.5.
                                                    SHeight = (textHeight / 3.4) * globalScale * groupScale
                                                    symbol.Radius = SHeight
                                                    symbol.PcntSize = 100
                                                    symbol.BorderWidth = symbol.BorderWidth * (labelText.Font.Size / 8)
                                            End Select

                                        ' Display type 1 shows a borderless square sized from the
                                        ' text height, and type 2 shows no symbol (radius 0, and
                                        ' it is not drawn later).
                                        Case 1
                                            Dim SHeight As Single
                                            SHeight = (textHeight / 3.4) * globalScale * groupScale
                                            symbol.Shape.Value = -4 'Square
                                            symbol.BorderWidth = 0.0
                                            symbol.Radius = SHeight
                                            symbol.PcntSize = 100
                                        Case 2
                                            symbol.Shape.Value = -1 'circle
                                            symbol.BorderWidth = 0.0
                                            symbol.Radius = 0.0
                                            symbol.PcntSize = 100
                                    End Select

                                    ' The final radius is saved on the label because the symbol is
                                    ' rebuilt from the group formats on every pass. Stages 2 and 3
                                    ' restore it from SymRadius.
                                    .SymRadius = symbol.Radius
                                Case 2


                                    textWidth = .TWidth 'Finds the entry width. 

                                    textHeight = .THeight

                                    titleHeight = .TitleHeight
                                    titleWidth = .TitleWidth

                                    ' PcntSize 100 stops the stored radius, which is already
                                    ' scaled, from being scaled a second time.
                                    symbol.Radius = .SymRadius
                                    symbol.PcntSize = 100

                                    Select Case legend.GLabSymDisplayType
                                        Case 0

                                            ' The font-based border scaling is applied again here
                                            ' because the rebuilt symbol starts from the unscaled
                                            ' format width.
                                            If legend.GLabUseActualSymSize = 1 Then symbol.BorderWidth = symbol.BorderWidth * (labelText.Font.Size / 8)
                                        Case 1
                                            symbol.BorderWidth = 0.0
                                        Case 2
                                            symbol.BorderWidth = 0.0
                                    End Select


                                Case 3 ' :  Stage 3: Drawing stage.


                                    textWidth = .TWidth 'Finds the entry width. 

                                    textHeight = .THeight

                                    titleHeight = .TitleHeight
                                    titleWidth = .TitleWidth

                                    symbol.Radius = .SymRadius
                                    symbol.PcntSize = 100
                                    Select Case legend.GLabSymDisplayType
                                        Case 0
                                            ' Shape and border are re-forced for display types 1
                                            ' and 2 because the rebuilt symbol carries the group's
                                            ' own shape.
                                            If legend.GLabUseActualSymSize = 1 Then symbol.BorderWidth = symbol.BorderWidth * (labelText.Font.Size / 8)
                                        Case 1
                                            symbol.Shape.Value = -4 'Square
                                            symbol.BorderWidth = 0 'Square
                                        Case 2
                                            symbol.Shape.Value = -1 'circle
                                            symbol.BorderWidth = 0.0
                                    End Select


                            End Select

                            ' With fixed spacing (0), stage 1 sizes each row from its text height
                            ' plus 2.8 times the symbol radius, while later passes give every row
                            ' MaxBoxHeight. With dynamic spacing (1), every pass uses the row's
                            ' own height.
                            Select Case legend.VertSpacingType
                                Case 0 'Not Dynamic Symbol radius sizing: 
                                    Select Case stage
                                        Case 1
                                            boxHeight = SpecialFunctions.Add(textHeight, symbol.Radius * 2.8) 'Fits the row to the text or the symbol
                                        Case 2, 3
                                            boxHeight = legend.MaxBoxHeight
                                    End Select
                                Case 1 'Dynamic Symbol radius sizing: 
                                    boxHeight = SpecialFunctions.Add(textHeight, symbol.Radius * 2.8) 'Fits the row to the text or the symbol
                            End Select


                            ' The Entry array is created on first use and grown with ten slots of
                            ' slack, so it is not resized for every entry. For example, one slot
                            ' and EntryId 1 grow it to indices 0 to 11.
                            If IsNothing(legend.Entry) Then ReDim legend.Entry(0)

                            Dim lastIndex As Int32
                            lastIndex = legend.Entry.Count - 1

                            If lastIndex < legend.EntryId Then ReDim Preserve legend.Entry(legend.EntryId + 10)

                            Select Case stage
                                Case 1

                                    If legend.GroupLabels(groupId).ShowVertSpace Then
                                        ' In the measuring pass only the extra vertical gap is
                                        ' recorded on the entry.
                                        legend.Entry(legend.EntryId).VerticalSpace = legend.GroupLabels(groupId).VerticalSpace
                                    End If
                                Case 2
                                    With legend.Entry(legend.EntryId)
                                        ' Height temporarily holds the starting VertPosition. At
                                        ' the end of this iteration it is replaced by the distance
                                        ' advanced, which is the full entry height.
                                        .Height = legend.VertPosition
                                        .TitleHeight = titleHeight
                                        .TitleWidth = titleWidth
                                        .WidthText = textWidth
                                        ' Shape -999 is measured by rendering. Other shapes use
                                        ' 2.8 times the radius plus the border, so radius 5 with
                                        ' border 1 gives 15.
                                        Select Case symbol.Shape.Value
                                            Case -999
                                                .WidthSymbol = PlotRenderer3.MeasureSymbolHeight(symbol, gr)
                                            Case Else
                                                .WidthSymbol = (2.8 * symbol.Radius) + symbol.BorderWidth
                                        End Select


                                        If legend.GroupLabels(groupId).ShowVertSpace Then .VerticalSpace = legend.GroupLabels(groupId).VerticalSpace
                                    End With
                                Case 3
                                    With legend.Entry(legend.EntryId)
                                        Dim ColHeightTmp As Single


                                        ' In orientation 1 the row uses the entry's MaxHeight;
                                        ' otherwise it uses this row's box height.
                                        If legend.Orientation = 1 Then
                                            ColHeightTmp = .MaxHeight
                                        Else
                                            ColHeightTmp = boxHeight
                                        End If

                                        Dim yPos As Int32

                                        ' The top of the entry is the legend top plus the inside
                                        ' top margin (index 2), the legend title height,
                                        ' SpacingBefore and the entry's own vertical offset. The
                                        ' Int32 target rounds this to whole units.
                                        yPos = (legend.Top + legend.MarginInside(2)) + legend.THeightTitle + legend.SpacingBefore + legend.Entry(legend.EntryId).Vert

                                        'Print Symbol Titles
                                        If legend.GroupLabels(groupId).CustomTitle = 1 Then
                                            Dim Xtitle As Single
                                            Dim Widthnew As Single
                                            Widthnew = .WidthEntry 'entry width is used here....
                                            Xtitle = (legend.Left + legend.MarginInside(0)) + .HortSymbol
                                            Call PlotFormFactory.DrawTextLine(titleText, Widthnew, titleHeight, Xtitle, yPos, 1, gr)
                                            ' In orientation 0 the label sits under its own title.
                                            ' In orientation 1 it is pushed down by the row's
                                            ' MaxTitleHeight instead, so labels in a row line up
                                            ' whether or not they have titles.
                                            If (legend.Orientation = 0) Then yPos = yPos + titleHeight
                                        End If


                                        If legend.Orientation = 1 Then yPos = yPos + legend.Entry(legend.EntryId).MaxTitleHeight


                                        Dim yText As Int32

                                        Dim xText As Single
                                        xText = (legend.Left + legend.MarginInside(0)) + .HortText

                                        Dim xSymbol As Single
                                        Dim ySymbol As Single

                                        ' The text starts 5% of its height below the entry top.
                                        ' When the row is taller it is centred: a row of 30 with
                                        ' text of 20 adds 5.
                                        yText = yPos + (textHeight * 0.05)

                                        xSymbol = (legend.Left + legend.MarginInside(0)) + .HortSymbol + (.SymbolSpace / 2)
                                        ' Dividing by 2.1 puts the symbol centre slightly above
                                        ' the row's middle. SymbolSpace / 2 centres it
                                        ' horizontally within its reserved space.
                                        ySymbol = yPos + (ColHeightTmp / 2.1)


                                        If textHeight < ColHeightTmp Then 'Row Vertically adjust
                                            Dim heightDiff As Single
                                            heightDiff = Math.Abs(ColHeightTmp - textHeight) 'calculate height change
                                            yText = yText + heightDiff * 0.5 'centers text within a row 
                                        End If

                                        ' Shorter labels are shifted right by 15% of their height
                                        ' shortfall. With a MaxTHeight of 20 and text of 14, the
                                        ' shift is 0.9.
                                        If (textHeight < legend.MaxTHeight) Then
                                            Dim TRowOffset As Single
                                            TRowOffset = Math.Abs(legend.MaxTHeight - textHeight)
                                            xText = xText + (TRowOffset * 0.15)
                                        End If

                                        Call PlotFormFactory.DrawTextLine(labelText, textWidth, boxHeight, xText, yText, 1, gr)
                                        If (legend.GLabSymDisplayType <> 2) Then
                                            Call AxisHelper.DrawSymbol(symbol, xSymbol, ySymbol, gr)
                                        End If


                                    End With


                            End Select

                            ' The row advance mirrors the box-height choice above, so the
                            ' fixed-spacing passes advance by MaxBoxHeight once it is known.
                            Select Case legend.VertSpacingType
                                Case 0 'Not Dynamic Symbol radius sizing: 
                                    Select Case stage
                                        Case 1
                                            legend.VertPosition = legend.VertPosition + boxHeight
                                        Case 2, 3

                                            legend.VertPosition = legend.VertPosition + legend.MaxBoxHeight
                                    End Select
                                Case 1
                                    legend.VertPosition = legend.VertPosition + boxHeight
                            End Select

                            'This allows you to use padding variable 
                            legend.VertPosition = legend.VertPosition + (legend.SpacingBefore + legend.SpacingAfter)
                            ' The per-group extra gap is added only in orientation 0.
                            If (legend.Orientation = 0) Then
                                If (legend.GroupLabels(groupId).ShowVertSpace) Then legend.VertPosition = legend.VertPosition + legend.GroupLabels(groupId).VerticalSpace
                            End If

                            Select Case stage 'Just Readjusting the Row Heights to fit the size of the symbol.

                                Case 1
                                    ' MaxBoxHeight only grows in stages 1 and 2, and it is never
                                    ' reset here. Stage 3 reads it without changing it.
                                    If (boxHeight > legend.MaxBoxHeight) Then
                                        legend.MaxBoxHeight = boxHeight
                                    End If

                                Case 2
                                    If (boxHeight > legend.MaxBoxHeight) Then legend.MaxBoxHeight = boxHeight
                                    ' Converts the stored start position into the entry height.
                                    ' For example, start 40, row 20 and spacing 4 give a height of
                                    ' 24.
                                    legend.Entry(legend.EntryId).Height = legend.VertPosition - legend.Entry(legend.EntryId).Height
                                Case 3 'Drawing stage.
                            End Select
                        End If
                    End With
                Next orderId
            End If
        End With
    End Sub



    ''' <summary>
    ''' Rescales each non-negative point's Y in place onto the axis's range, then stacks positive
    ''' values per Grp1. It returns the largest stack in rangeMax and the per-group sums in totals.
    ''' Grp1 must lie between 0 and numGroups, because sums is sized by numGroups.
    ''' </summary>
    Private Sub ComputeStackedRange(ByVal count As Integer, ByVal numGroups As Integer, ByRef rangeMin As Double, ByRef rangeMax As Double, ByRef totals(,,,) As Double, ByRef axis As AxisParmsType, ByRef points() As PlotArrayType, ByVal flag As Integer)
        Dim axisCopy As AxisParmsType
        ' A clone of the axis is scaled so the caller's axis settings stay unchanged.
        axisCopy = axis.Clone
        'Initialize variables
        Dim sums(,,,) As Double
        Dim pointId As Int32
        Dim FMinTemp, FMaxTemp, FNiceMax, FBase, FScale As Double

        With axisCopy
            .Ref.DataMax = rangeMax
            .Ref.DataMin = rangeMin

            Call PlotFormFactory.ApplyAxisScale(axisCopy, axisCopy, rangeMin, rangeMax, False)
            Call PlotRenderer3.ComputeAxisRange(axisCopy)
            FMaxTemp = .Ref.Maximum 'get the maximum (where edge starts)
            FNiceMax = .Ref.DataMaxNice
            FMinTemp = .Ref.Minimum 'get the axis minimum value
            FBase = .Ref.DataMinNice 'get the base (could be zero)
            ' The base and minimum are forced to zero, so values are scaled from zero. The result
            ' is FScale = Maximum / DataMaxNice; for example, 100 / 50 = 2, so a Y of 10 becomes
            ' 20.
            FBase = 0 : FMinTemp = 0
            rangeMin = 0
            rangeMax = 0
            FScale = (FMaxTemp - FMinTemp) / (FNiceMax - FBase)
        End With
        ReDim sums(numGroups, 0, 0, 0)

        For pointId = 1 To count
            With points(pointId)

                ' Negative Y values are left unscaled and are not stacked. Because only positive
                ' values are added to sums that start at zero, rangeMin stays at zero.
                If (.Y >= 0) Then
                    .Y = ((.Y - FBase) * FScale) + FMinTemp
                    If (.Y > 0) Then
                        sums(.Grp1, 0, 0, 0) = sums(.Grp1, 0, 0, 0) + .Y
                    End If

                    If sums(.Grp1, 0, 0, 0) > rangeMax Then rangeMax = sums(.Grp1, 0, 0, 0)
                    If sums(.Grp1, 0, 0, 0) < rangeMin Then rangeMin = sums(.Grp1, 0, 0, 0)

                End If
            End With
        Next pointId


        ' totals receives the sums array itself, indexed by Grp1 in its first dimension.
        totals = sums
    End Sub

    ''' <summary>
    ''' Decides whether the first extension line is drawn, by comparing its value with where the low
    ''' and high group axes cross or with the axis limits. The answer is False when there are no
    ''' extension lines.
    ''' </summary>
    Private Function ShouldDrawExtensionLines(ByRef plot As MosaicPlotStructure) As Boolean
        Dim axisMax, crossValue, axisMin, lineValue As Double
        Dim result As Boolean
        result = True
        lineValue = plot.ExtensionLines(1).Value

        ' The limits come from the axis at Meta.LoNum, even though the crossing checks read the
        ' LowGroup and HighGroup axes.
        axisMin = plot.Axis(plot.Meta.LoNum).Ref.Minimum
        axisMax = plot.Axis(plot.Meta.LoNum).Ref.Maximum
        If (plot.NumExtensionLines > 0) Then
            With plot.Axis(plot.Meta.LowGroup)
                If (.Line.Active <> 0) Then
                    ' A numeric crossing point hides the line when the two values are equal. This
                    ' avoids drawing it on top of the axis line.
                    If IsNumeric(.CrossesAxis) Then
                        Dim crossText As Object
                        crossText = .CrossesAxis
                        Dim crossNumber As Double = SpecialFunctions.ToDouble2(crossText)
                        .CrossesAxis = crossText
                        crossValue = crossNumber
                        If crossValue = lineValue Then result = False
                    Else
                        ' Without a numeric crossing, a line below the axis minimum is hidden. A
                        ' line exactly at the minimum is hidden only when the opposite axis is not
                        ' extended (iExtend is 0).
                        If (lineValue = axisMin) Then
                            If plot.Meta.iExtend(plot.Meta.HighGroup) = 0 Then
                                result = False
                            End If
                        ElseIf (lineValue < axisMin) Then
                            result = False
                        End If
                    End If
                End If
            End With

            With plot.Axis(plot.Meta.HighGroup)
                If (.Line.Active <> 0) Then
                    If IsNumeric(.CrossesAxis) Then
                        Dim crossText As Object
                        crossText = .CrossesAxis
                        Dim crossNumber As Double = SpecialFunctions.ToDouble2(crossText)
                        .CrossesAxis = crossText
                        crossValue = crossNumber
                        If crossValue = lineValue Then result = False
                    Else
                        ' This mirrors the low-axis rule. A line above the maximum is hidden, and
                        ' a line at the maximum is hidden unless the low group is extended.
                        If (lineValue = axisMax) Then
                            If plot.Meta.iExtend(plot.Meta.LowGroup) = 0 Then
                                result = False
                            End If
                        ElseIf (lineValue > axisMax) Then
                            result = False
                        End If
                    End If
                End If
            End With
        Else
            result = False
        End If
        Return result
    End Function
    ''' <summary>
    ''' Widens the range by 1% of its span toward the first extension line when the fill direction
    ''' points at it and the line lies outside the range. For example, with a range of 0 to 200,
    ''' direction Up and a line at 250, the high end becomes 202.
    ''' </summary>
    Private Sub ExtendRangeForFill(ByRef rangeLow As Double, ByRef rangeHigh As Double, ByRef plot As MosaicPlotStructure)

        Dim stepSize As Double
        stepSize = (rangeHigh - rangeLow) / 100.0
        Select Case plot.BarFillDirection
            Case Is = ZENDEZO.Enums._BarFillDirection.Up
                If (rangeHigh < plot.ExtensionLines(1).Value) Then rangeHigh = rangeHigh + stepSize
            Case Is = ZENDEZO.Enums._BarFillDirection.Down
                If rangeLow > plot.ExtensionLines(1).Value Then rangeLow = rangeLow - stepSize
            ' Zero fill direction leaves both ends unchanged.
            Case Is = ZENDEZO.Enums._BarFillDirection.Zero
        End Select
    End Sub
End Module
End Namespace
