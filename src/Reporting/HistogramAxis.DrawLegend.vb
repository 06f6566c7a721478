' Lays out and draws one histogram legend label, chosen by LabType, in whichever of three passes
' the caller asks for, with all shared state kept in TemplateOption.Legend. The dimension pass
' measures the label's text and title, stores sizes, line length and line width on the label's
' TextLabels slot, and grows MaxTHeight and MaxBoxHeight. The draw pass reads those stored sizes
' back and records each entry's start, title and text sizes, symbol width and optional gap in
' Legend.Entry. The position pass reads placement fields from Legend.Entry and draws the title,
' the line or symbol and the caption on g. Legend.EntryId and VertPosition advance once per entry
' produced, so entry slots match between passes only when every pass visits the same labels and
' groups in the same order.
Namespace Reporting
    Partial Module HistogramAxis

        'HH
        Public Sub DrawLegend(ByVal Pass As Integer, ByVal LabType As Integer, ByRef TemplateOption As HistogramType, ByRef g As Graphics)

            ' Line receives the resolved line format when the text color is taken from the
            ' symbol's line; LineGroup becomes a restyled copy of the border line in the branch
            ' where only the fill is active.
            Dim Line As LineStructure
            Dim LineGroup As LineGroupsStructure
            Dim TxT As TextLineStructure
            Dim TitleText As TextLineStructure
            ' Symbol is only prepared in the symbol-per-group branch, where its radius and shape
            ' are derived while measuring and rebuilt from GroupLabels(i).SymRadiusTrend in the
            ' later passes, because this local starts afresh on every call.
            Dim Symbol As SymbolStructure
            ' ColumnId is passed to LegendLayout.AddLegendSection when Pass is 1; MaxId is the
            ' highest index of Legend.Entry and decides whether that array has to grow before the
            ' current EntryId is written.
            Dim ColumnId As Integer, MaxId As Integer
            Dim LineF As LineFillType
            ' z is the height of the row an entry is drawn in; zz holds a temporary height
            ' difference used to nudge text right or down.
            Dim z As Single, zz As Single

            'Used to store temporary font size, line lengths, and symbol sizes
            Dim TitleHeight As Single, TitleWidth As Single, WidthText As Single, HeightText As Single, VerticalIncrement As Single
            ' YfromTop and YText are Integer, so the Single sums assigned to them are rounded by
            ' the Visual Basic conversion, which rounds halves to even; a text offset of 2.5
            ' becomes 2.
            Dim TitleEntryWidth As Single, XfromLeft As Single, YfromTop As Integer, YText As Integer
            Dim HeightSymbol As Single, WidthSymbol As Single, BoxHeight As Single
            Dim TextRadius As Single, nmultFact As Single, nCustomSize As Single

            ' StartPos0 first holds the 1.2 factor applied to the line width; in the symbol branch
            ' it is then reused as half the symbol box height and added to the line length as
            ' padding. StartPos, LineLen and the line coordinates are Integer, so fractional
            ' positions are rounded before drawing.
            Dim StartPos As Integer, StartPos0 As Single, Startline As Integer, Endline As Integer, LineY As Single, LineLen As Integer
            Dim XfromP As Integer, LineCenter As Integer, LineCenter2 As Integer, LineXEnd As Integer, SymbolCenter As Integer
            Dim SymbolX As Single, SymbolY As Single

            Dim i As Integer, k As Integer


            'Initialize the pointers for the individual line and fill colors etc
            Select Case LabType
                ' LabType picks which of the template's five line and fill formats the legend
                ' entry mirrors; only the values 0 to 4 assign LineF.
                Case 0
                    LineF = TemplateOption.HistoParameters.Histo.Clone
                Case 1
                    LineF = TemplateOption.DTraceLine.Clone
                Case 2
                    LineF = TemplateOption.FreqPoly.Clone
                Case 3
                    LineF = TemplateOption.Normal.Clone
                Case 4
                    LineF = TemplateOption.MeanLineHort.Clone

            End Select

            'Initialize the column id
            'set the row array index to 01
            ColumnId = 0
            ' TextLabels is indexed by LabType + 1 because slot 0 holds the shared default label
            ' settings that every Off branch below falls back on, e.g. LabType 2 reads
            ' TextLabels(3) and takes its defaults from TextLabels(0).
            k = LabType + 1
            ColumnId = 0

            ' Nothing is measured or drawn, and EntryId and VertPosition stay unchanged, unless
            ' this label is shown and its format has an active line or an active fill.
            With TemplateOption.Legend.TextLabels(k)
                'does the text label  have any attributes that match the main line or fill color
                If (.Show <> OffOn.Off) And (LineF.ActiveLine <> OffOn.Off Or LineF.ActiveFill <> OffOn.Off) Then
                    'If the label is to be drawn then save the coordinates
                    'initialize the angle
                    'draw the label and symbol if  required

                    'fill in the text structure for the title first
                    If (.CustomTitle = OffOn.On) Then
                        ' TitleText is only filled when a custom title is on, and every later
                        ' measurement or drawing of it sits under the same CustomTitle test.
                        TitleText = .Title.Clone
                    End If

                    'Test the display option
                    Select Case .ShowByGroups
                        ' One legend entry stands for the whole variable and is drawn with the
                        ' style of group 0 of the border line.
                        Case TextLineLabels.AsOneLine
                            'Do here for one line per variable (labtype)
                            If Pass = 1 Then LegendLayout.AddLegendSection(ColumnId, TemplateOption.Legend.TextLabels(k).NewColumn, TemplateOption.Legend)

                            'fill in the text structure first,  have they decided to use default text structure
                            If .CustomFont = OffOn.Off Then
                                ' With the default font the text starts from the default label's
                                ' text settings, and only its color is then chosen according to
                                ' TLabColorSource.
                                TxT = TemplateOption.Legend.TextLabels(0).TxT.Clone

                                Select Case TemplateOption.Legend.TLabColorSource
                                    Case TextLabelStyle.Custom
                                        TxT.Color = TemplateOption.Legend.TextLabels(0).TxT.Color
                                    Case TextLabelStyle.Symbol
                                        ' For the Symbol color source the text first takes the
                                        ' color and transparency of the resolved line format;
                                        ' group 0's own fill then replaces both when its fill type
                                        ' is Custom or Base, while for Group the resolved format
                                        ' stays. SymbolText keeps the default label's color.
                                        Line = AxisHelper.GetLineFormat(LineF.Border.Line)
                                        TxT.Color = AxisScaling.GetFillArgb(Line.Fill)
                                        TxT.Transparency = Line.Transparency

                                        Select Case LineF.Border.Line.Group(0).FillType
                                            Case ZENDEZO.Enums._FillType.Custom
                                                TxT.Color = AxisScaling.GetFillArgb(LineF.Border.Line.Group(0).Fill)
                                                TxT.Transparency = LineF.Border.Line.Group(0).Transparency
                                            Case ZENDEZO.Enums._FillType.Base
                                                TxT.Color = AxisScaling.GetFillArgb(LineF.Border.Line.Group(0).Fill)
                                                TxT.Transparency = LineF.Border.Line.Group(0).Transparency
                                            Case ZENDEZO.Enums._FillType.Group
                                        End Select
                                    Case TextLabelStyle.SymbolText
                                End Select
                            Else
                                TxT = .TxT.Clone
                            End If

                            'Complete the text structure
                            If .CustomLayout = OffOn.Off Then
                                ' Layout attributes come from the default label unless this label
                                ' has a custom layout; this runs after the font choice, so a
                                ' custom font can still be combined with the default layout and
                                ' the reverse.
                                AxisScaling.CopyTextLineStyle(TemplateOption.Legend.TextLabels(0).TxT, TxT)
                            Else
                                AxisScaling.CopyTextLineStyle(.TxT, TxT)
                            End If

                            'Now make any modifications to coincide with the legend layout/size
                            TxT.VertAlign(TxT.LayType) = ZENDEZO.Enums._VertAlign.Top
                            ' Top alignment makes the vertical offsets computed below decide where
                            ' the text sits, and the caption in this branch is taken from this
                            ' label whichever text settings were used.
                            TxT.Text = TemplateOption.Legend.TextLabels(k).TxT.Text

                            'save the text label width/height/vert space top
                            TemplateOption.Legend.EntryId = TemplateOption.Legend.EntryId + 1
                            ' EntryId was just advanced, so this call adds exactly one entry whose
                            ' index is shared by all passes. The dimension pass measures and
                            ' stores sizes on TextLabels(k); the draw and position passes only
                            ' read them back, so they depend on a dimension pass having run before
                            ' them.
                            Select Case Pass
                                Case LegendLayoutPass.LegendDimensionPass
                                    ' NumEntries counts entries only while measuring, so after
                                    ' that pass it equals the number of entries the legend will
                                    ' hold.
                                    TemplateOption.Legend.NumEntries = TemplateOption.Legend.NumEntries + 1
                                    If (.CustomTitle = OffOn.On) Then
                                        ' Title size is kept on the label so later passes reuse it
                                        ' without measuring; with no custom title both are zeroed
                                        ' so no title space is reserved.
                                        ChartRenderer2.MeasureTextLine(TitleText, .TitleWidth, .TitleHeight, g)
                                    Else
                                        .TitleWidth = 0
                                        .TitleHeight = 0
                                    End If
                                    TitleHeight = .TitleHeight : TitleWidth = .TitleWidth
                                    ChartRenderer2.MeasureTextLine(TxT, .TWidth, .THeight, g)

                                    ' MaxTHeight keeps the tallest caption of all entries; the
                                    ' position pass moves shorter captions right by 15% of the
                                    ' difference, e.g. 20 against 14 gives 6 × 0.15 = 0.9.
                                    If .THeight > TemplateOption.Legend.MaxTHeight Then TemplateOption.Legend.MaxTHeight = .THeight
                                    WidthText = .TWidth : HeightText = .THeight

                                    'sort out the width
                                    If (TemplateOption.Legend.TextLabels(k).CustomLength = OffOn.Off) Then
                                        ' The line drawn beside the caption takes the default
                                        ' label's length unless this label has a custom length.
                                        .LineLength = TemplateOption.Legend.TextLabels(0).Length
                                    Else
                                        .LineLength = TemplateOption.Legend.TextLabels(k).Length
                                    End If

                                    'Sort out the width info that is available
                                    .LineWidth = LineF.Border.Line.Group(0).Style.Width
                                    ' Width precedence: the line's own group-0 width, replaced by
                                    ' the default label's width when TLabWidthSource is
                                    ' CommonSource, and finally by this label's custom width,
                                    ' since the last assignment wins; own 2, common 3 and custom 5
                                    ' give 5.
                                    If (TemplateOption.Legend.TLabWidthSource = SourceType.CommonSource) Then
                                        .LineWidth = TemplateOption.Legend.TextLabels(0).Width
                                    End If
                                    If (TemplateOption.Legend.TextLabels(k).CustomWidth = OffOn.On) Then
                                        .LineWidth = TemplateOption.Legend.TextLabels(k).Width
                                    End If

                                    'reset the group
                                    LineF.Border.Line.Grp = 0
                                ' The draw pass uses the sizes stored while measuring and puts the
                                ' stored line width back onto group 0 of LineF.
                                Case LegendLayoutPass.LegendDrawPass
                                    WidthText = .TWidth : HeightText = .THeight
                                    TitleHeight = .TitleHeight : TitleWidth = .TitleWidth

                                    'reset the width
                                    LineF.Border.Line.Group(0).Style.Width = .LineWidth
                                ' The position pass also reuses stored sizes and returns LineF to
                                ' group 0 before anything is drawn.
                                Case LegendLayoutPass.LegendPositionFullPass
                                    WidthText = .TWidth : HeightText = .THeight
                                    TitleHeight = .TitleHeight : TitleWidth = .TitleWidth

                                    'reset the group
                                    LineF.Border.Line.Grp = 0
                            End Select


                            ' 1.2 turns the line width into vertical padding; with text height 14
                            ' and line width 5 the second argument handed to SpecialFunctions.Add
                            ' is 6.
                            StartPos0 = 1.2
                            'Create the vertical spacing
                            Select Case TemplateOption.Legend.VertSpacingType
                                ' MajorTextCenter sizes the row from this entry's text height only
                                ' while measuring and from MaxBoxHeight afterwards, so every row
                                ' matches the tallest box found; MinorTextCenter sizes each row
                                ' from its own text height in every pass.
                                Case LabelSpacingType.MajorTextCenter
                                    Select Case Pass
                                        Case LegendLayoutPass.LegendDimensionPass
                                            VerticalIncrement = SpecialFunctions.Add(HeightText, .LineWidth * StartPos0)
                                        Case LegendLayoutPass.LegendDrawPass, LegendLayoutPass.LegendPositionFullPass
                                            VerticalIncrement = SpecialFunctions.Add(TemplateOption.Legend.MaxBoxHeight, .LineWidth * StartPos0)
                                    End Select
                                Case LabelSpacingType.MinorTextCenter
                                    VerticalIncrement = SpecialFunctions.Add(HeightText, .LineWidth * StartPos0)
                            End Select

                            ' Entry starts with slots 0 to 10 and is regrown, keeping existing
                            ' entries, to EntryId + 10 whenever EntryId passes the last index, so
                            ' every index produced in the current pass can be written.
                            If (TemplateOption.Legend.Entry Is Nothing) Then ReDim TemplateOption.Legend.Entry(10)
                            Try
                                MaxId = TemplateOption.Legend.Entry.Count - 1
                            Catch
                                MaxId = 0
                            End Try

                            ' With 11 slots MaxId is 10, so EntryId 11 regrows the array to slots
                            ' 0 to 21.
                            If (MaxId < TemplateOption.Legend.EntryId) Then ReDim Preserve TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId + 10)

                            'Setting the line length
                            Select Case Pass
                                ' Measuring only records the optional extra vertical gap on the
                                ' entry; where the entry sits is worked out between the passes
                                ' from the stored sizes.
                                Case LegendLayoutPass.LegendDimensionPass
                                    'Store the line length depandent
                                    'first get width of symbol area
                                    If (TemplateOption.Legend.TextLabels(k).ShowVertSpace <> OffOn.Off) Then TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).VerticalSpace = TemplateOption.Legend.TextLabels(k).VerticalSpace

                                Case LegendLayoutPass.LegendDrawPass
                                    'First draw the label icon
                                    LineY = .LineLength

                                    With TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId)
                                        .Height = TemplateOption.Legend.VertPosition
                                        .TitleHeight = TitleHeight : .TitleWidth = TitleWidth
                                        .WidthText = WidthText : .WidthSymbol = LineY
                                        If (TemplateOption.Legend.TextLabels(k).ShowVertSpace <> OffOn.Off) Then
                                            .VerticalSpace = TemplateOption.Legend.TextLabels(k).VerticalSpace
                                        End If
                                    End With
                                ' The position pass draws; it reads the entry fields Vert,
                                ' HortSymbol, HortText, SymbolSpace, MaxHeight, MaxTitleHeight and
                                ' WidthEntry, which this method itself never assigns.
                                Case LegendLayoutPass.LegendPositionFullPass
                                    'reset the width 
                                    LineF.Border.Line.Group(0).Style.Width = .LineWidth

                                    'First draw the label icon
                                    If (TemplateOption.Legend.Orientation = DisplayType.Horizontal) Then
                                        ' Row height z: a horizontal legend uses the entry's
                                        ' MaxHeight so entries side by side share one height,
                                        ' while a vertical legend uses this entry's
                                        ' VerticalIncrement.
                                        z = TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).MaxHeight
                                    Else
                                        z = VerticalIncrement
                                    End If
                                    ' StartPos is the line length stored in the draw pass, rounded
                                    ' to Integer.
                                    StartPos = TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).WidthSymbol
                                    ' Entry top is the legend top plus inner margin index 2, the
                                    ' legend title height, the spacing before each entry and the
                                    ' entry's own offset Vert.
                                    YfromTop = TemplateOption.Legend.Top + TemplateOption.Legend.MarginInside(2) + TemplateOption.Legend.THeightTitle + TemplateOption.Legend.SpacingBefore + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).Vert

                                    ' A custom title is drawn at the symbol column across the
                                    ' whole entry width; in a vertical legend the symbol and
                                    ' caption then move down by the title height.
                                    If (TemplateOption.Legend.TextLabels(k).CustomTitle = OffOn.On) Then
                                        TitleEntryWidth = TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).WidthEntry
                                        XfromLeft = TemplateOption.Legend.Left + TemplateOption.Legend.MarginInside(0) + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).HortSymbol

                                        PlotFormFactory.DrawTextLine(TitleText, TitleEntryWidth, TitleHeight, XfromLeft, YfromTop, TxAlign.Left, g)
                                        If (TemplateOption.Legend.Orientation = DisplayType.Vertical) Then
                                            YfromTop = YfromTop + TitleHeight
                                        End If
                                    End If
                                    ' In a horizontal legend every entry moves down by
                                    ' MaxTitleHeight, so entries with and without a title keep
                                    ' their lines and captions at the same height.
                                    If (TemplateOption.Legend.Orientation = DisplayType.Horizontal) Then YfromTop = YfromTop + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).MaxTitleHeight

                                    ' The line runs horizontally through the middle of the row,
                                    ' e.g. YfromTop 100 and z 20 give LineCenter 110.
                                    LineCenter = YfromTop + (z / 2) : LineCenter2 = LineCenter
                                    XfromP = TemplateOption.Legend.Left + TemplateOption.Legend.MarginInside(0) + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).HortSymbol
                                    ' The line is centered in the symbol column: SymbolSpace 40
                                    ' and StartPos 30 move XfromP right by 5, and LineXEnd lies 30
                                    ' beyond it.
                                    XfromP = XfromP + (TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).SymbolSpace - StartPos) / 2
                                    LineXEnd = XfromP + StartPos

                                    Select Case LineF.ActiveLine
                                        Case OffOn.Off
                                            Select Case LineF.ActiveFill
                                                Case OffOn.Off
                                                Case Else

                                                    'get a centre line for the plot
                                                    LineGroup = LineF.Border.Line.Clone
                                                    With LineGroup.Group(LineGroup.Grp)
                                                        .Fill = LineF.FillG.Group(0).Fill.Clone
                                                        .Transparency = LineF.FillG.Group(0).Transparency
                                                        .Style.Width = z / 2
                                                        .Style.BeginArrow = 0
                                                        .Style.EndArrow = 0
                                                        .Style.Pattern.PatternChoice = 1

                                                    End With
                                                    LineCenter = LineCenter - (z / 16)
                                                    LineCenter2 = LineCenter
                                            End Select
                                        ' With an active line, one horizontal segment in group 0's
                                        ' style is drawn from XfromP to LineXEnd at LineCenter,
                                        ' whether or not the fill is also active.
                                        Case Else
                                            Select Case LineF.ActiveFill
                                                Case OffOn.Off
                                                    AxisHelper.DrawLineSegment(1, XfromP, LineCenter, LineXEnd, LineCenter2, LineF.Border.Line.Group(0), g)
                                                Case Else
                                                    AxisHelper.DrawLineSegment(1, XfromP, LineCenter, LineXEnd, LineCenter2, LineF.Border.Line.Group(0), g)
                                            End Select
                                    End Select

                                    'now draw the text for the label
                                    'draw the text for the label
                                    'if you want to print the title then underline the text
                                    XfromLeft = TemplateOption.Legend.Left + TemplateOption.Legend.MarginInside(0) + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).HortText
                                    ' Captions start at the entry's text column; a caption shorter
                                    ' than the tallest legend caption moves right by 15% of the
                                    ' height difference.
                                    If (HeightText < TemplateOption.Legend.MaxTHeight) Then
                                        zz = System.Math.Abs(TemplateOption.Legend.MaxTHeight - HeightText)
                                        XfromLeft = XfromLeft + (zz * 0.15)
                                    End If

                                    ' The caption is centered vertically in the row, e.g. z 20 and
                                    ' text height 14 give an offset of 3; VerticalIncrement is
                                    ' passed as its height argument.
                                    YText = YfromTop + System.Math.Abs(z - HeightText) / 2
                                    PlotFormFactory.DrawTextLine(TxT, WidthText, VerticalIncrement, XfromLeft, YText, TxAlign.Left, g)

                            End Select

                            'increment the vertical position
                            Select Case TemplateOption.Legend.VertSpacingType
                                ' VertPosition advances by the height used to size the row, so
                                ' measuring totals each entry's natural height while the later
                                ' passes step in uniform MaxBoxHeight rows under MajorTextCenter.
                                Case LabelSpacingType.MajorTextCenter
                                    Select Case Pass
                                        Case LegendLayoutPass.LegendDimensionPass
                                            TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + VerticalIncrement
                                        Case LegendLayoutPass.LegendDrawPass, LegendLayoutPass.LegendPositionFullPass
                                            TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + TemplateOption.Legend.MaxBoxHeight
                                    End Select
                                Case LabelSpacingType.MinorTextCenter
                                    TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + VerticalIncrement
                            End Select

                            ' The spacing before and after an entry is added once per entry in
                            ' every pass.
                            TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + (TemplateOption.Legend.SpacingBefore + TemplateOption.Legend.SpacingAfter)

                            ' The optional extra gap only lengthens a vertical legend; a
                            ' horizontal legend does not add it to VertPosition here.
                            If (TemplateOption.Legend.Orientation = DisplayType.Vertical) Then
                                If (TemplateOption.Legend.TextLabels(k).ShowVertSpace <> OffOn.Off) Then
                                    TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + TemplateOption.Legend.TextLabels(k).VerticalSpace
                                End If
                            End If

                            Select Case Pass
                                Case LegendLayoutPass.LegendDimensionPass
                                    ' MaxBoxHeight grows to the largest row height measured, which
                                    ' the MajorTextCenter spacing of the later passes depends on.
                                    If (VerticalIncrement > TemplateOption.Legend.MaxBoxHeight) Then
                                        TemplateOption.Legend.MaxBoxHeight = VerticalIncrement
                                    End If
                                Case LegendLayoutPass.LegendDrawPass
                                    If (VerticalIncrement > TemplateOption.Legend.MaxBoxHeight) Then TemplateOption.Legend.MaxBoxHeight = VerticalIncrement
                                    ' Height becomes the vertical distance this entry used,
                                    ' because .Height held the starting VertPosition stored
                                    ' earlier in this same pass.
                                    TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).Height = TemplateOption.Legend.VertPosition - TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).Height

                                Case LegendLayoutPass.LegendPositionFullPass
                            End Select

                        ' One entry per shown group of the plot data set, each caption built from
                        ' the group label and this label's text.
                        Case TextLineLabels.ForEachGroup

                            'now determine whole which graphs to plot
                            Startline = 0 : Endline = 0
                            ' Startline ends as the highest shown group index, since each shown
                            ' group overwrites it; with no shown group it stays 0 and the group
                            ' loops below add no entries.
                            For i = 1 To TemplateOption.PlotDataSet.NumGroups
                                If TemplateOption.Legend.GroupLabels(i).Show Then
                                    Startline = i
                                End If
                            Next i

                            ' Endline stops at the lowest shown group index; only that group
                            ' measures and draws the custom title, while the extra vertical gap
                            ' goes with the Startline group.
                            For i = 1 To TemplateOption.PlotDataSet.NumGroups
                                If TemplateOption.Legend.GroupLabels(i).Show Then
                                    Endline = i : Exit For
                                End If
                            Next

                            ' SymbolForEachVariable gives each shown group a line entry;
                            ' SymbolForEachText gives each shown group an entry with a drawn
                            ' symbol.
                            Select Case TemplateOption.Legend.TextLabels(k).ShowSymbols
                                Case TextLabelSymbols.SymbolForEachVariable

                                    ' ColumnId restarts at 0 and is handed to AddLegendSection for
                                    ' every shown group when Pass is 1.
                                    ColumnId = 0
                                    For i = 1 To TemplateOption.PlotDataSet.NumGroups
                                        If TemplateOption.Legend.GroupLabels(i).Show Then
                                            'Do here for one line per variable (labtype)
                                            If Pass = 1 Then LegendLayout.AddLegendSection(ColumnId, TemplateOption.Legend.TextLabels(k).NewColumn, TemplateOption.Legend)

                                            'Set the current line group
                                            LineF.Border.Line.Grp = i

                                            'fill in the text structure first,  have they decided to use default text structure
                                            If .CustomFont = OffOn.Off Then
                                                ' The default font copy takes its color from the
                                                ' default label for Custom and from the resolved
                                                ' line format for Symbol; unlike the single-entry
                                                ' case no group-0 fill override follows. Grp was set
                                                ' to i just before this lookup.
                                                TxT = TemplateOption.Legend.TextLabels(0).TxT.Clone

                                                Select Case TemplateOption.Legend.TLabColorSource
                                                    Case TextLabelStyle.Custom
                                                        TxT.Color = TemplateOption.Legend.TextLabels(0).TxT.Color
                                                    Case TextLabelStyle.Symbol
                                                        Line = AxisHelper.GetLineFormat(LineF.Border.Line)
                                                        TxT.Color = AxisScaling.GetFillArgb(Line.Fill)
                                                        TxT.Transparency = Line.Transparency
                                                    Case TextLabelStyle.SymbolText
                                                End Select
                                            Else
                                                TxT = .TxT.Clone
                                            End If

                                            'Complete the text structure
                                            If .CustomLayout = OffOn.Off Then
                                                AxisScaling.CopyTextLineStyle(TemplateOption.Legend.TextLabels(0).TxT, TxT)
                                            Else
                                                AxisScaling.CopyTextLineStyle(.TxT, TxT)
                                            End If

                                            'Now make any modifications to coincide with the legend layout/size
                                            TxT.VertAlign(TxT.LayType) = ZENDEZO.Enums._VertAlign.Top
                                            'set the label text
                                            Select Case TemplateOption.Legend.TextLabels(k).LabelOrder
                                                ' Caption assembly, e.g. group text "A", combining
                                                ' text " - " and label text "Mean" give "A - Mean"
                                                ' for VarParam, "Mean - A" for ParamVar, "A" for Var
                                                ' and "Mean" for Param.
                                                Case TextLabelOrder.VarParam
                                                    TxT.Text = TemplateOption.Legend.GroupLabels(i).TxT.Text & TemplateOption.Legend.TextLabels(k).CombiningText & TemplateOption.Legend.TextLabels(k).TxT.Text
                                                Case TextLabelOrder.ParamVar
                                                    TxT.Text = TemplateOption.Legend.TextLabels(k).TxT.Text & TemplateOption.Legend.TextLabels(k).CombiningText & TemplateOption.Legend.GroupLabels(i).TxT.Text
                                                Case TextLabelOrder.Var
                                                    TxT.Text = TemplateOption.Legend.GroupLabels(i).TxT.Text
                                                Case TextLabelOrder.Param
                                                    TxT.Text = TemplateOption.Legend.TextLabels(k).TxT.Text
                                            End Select

                                            ' Each shown group takes its own Entry slot, so three
                                            ' shown groups raise EntryId by three in each pass.
                                            TemplateOption.Legend.EntryId = TemplateOption.Legend.EntryId + 1
                                            Select Case Pass
                                                Case LegendLayoutPass.LegendDimensionPass
                                                    TemplateOption.Legend.NumEntries = TemplateOption.Legend.NumEntries + 1
                                                    ' The title is measured for every group, but only
                                                    ' the Endline group keeps its size for the entry;
                                                    ' the other groups record zero, so title space is
                                                    ' reserved once for the block.
                                                    If (.CustomTitle = OffOn.On) Then
                                                        ChartRenderer2.MeasureTextLine(TitleText, .TitleWidth, .TitleHeight, g)
                                                    Else
                                                        .TitleWidth = 0
                                                        .TitleHeight = 0
                                                    End If
                                                    If (i = Endline) Then
                                                        TitleHeight = .TitleHeight : TitleWidth = .TitleWidth
                                                    Else
                                                        TitleHeight = 0 : TitleWidth = 0
                                                    End If

                                                    ChartRenderer2.MeasureTextLine(TxT, .TWidth, .THeight, g)

                                                    If .THeight > TemplateOption.Legend.MaxTHeight Then TemplateOption.Legend.MaxTHeight = .THeight
                                                    WidthText = .TWidth : HeightText = .THeight

                                                    'sort out the width
                                                    If (TemplateOption.Legend.TextLabels(k).CustomLength = OffOn.Off) Then
                                                        .LineLength = TemplateOption.Legend.TextLabels(0).Length
                                                    Else
                                                        .LineLength = TemplateOption.Legend.TextLabels(k).Length
                                                    End If

                                                    ' Width precedence matches the single-entry case and
                                                    ' still starts from group 0's width, not group i's.
                                                    .LineWidth = LineF.Border.Line.Group(0).Style.Width
                                                    If (TemplateOption.Legend.TLabWidthSource = SourceType.CommonSource) Then
                                                        .LineWidth = TemplateOption.Legend.TextLabels(0).Width
                                                    End If
                                                    If (TemplateOption.Legend.TextLabels(k).CustomWidth = OffOn.On) Then
                                                        .LineWidth = TemplateOption.Legend.TextLabels(k).Width
                                                    End If
                                                Case LegendLayoutPass.LegendDrawPass
                                                    WidthText = .TWidth : HeightText = .THeight
                                                    If (i = Endline) Then
                                                        TitleHeight = .TitleHeight : TitleWidth = .TitleWidth
                                                    Else
                                                        TitleHeight = 0 : TitleWidth = 0
                                                    End If
                                                    'reset the width for the current line group
                                                    LineF.Border.Line.Group(i).Style.Width = .LineWidth
                                                Case LegendLayoutPass.LegendPositionFullPass
                                                    WidthText = .TWidth : HeightText = .THeight
                                                    If (i = Endline) Then
                                                        TitleHeight = .TitleHeight : TitleWidth = .TitleWidth
                                                    Else
                                                        TitleHeight = 0 : TitleWidth = 0
                                                    End If
                                            End Select
                                            'Calculate the initial changes
                                            StartPos0 = 1.2
                                            ' Row spacing follows the same rules as a label shown
                                            ' as one entry, with HeightText taken from the current
                                            ' group's caption.
                                            Select Case TemplateOption.Legend.VertSpacingType
                                                Case LabelSpacingType.MajorTextCenter
                                                    Select Case Pass
                                                        Case LegendLayoutPass.LegendDimensionPass
                                                            VerticalIncrement = SpecialFunctions.Add(HeightText, .LineWidth * StartPos0)
                                                        Case LegendLayoutPass.LegendDrawPass, LegendLayoutPass.LegendPositionFullPass
                                                            VerticalIncrement = SpecialFunctions.Add(TemplateOption.Legend.MaxBoxHeight, .LineWidth * StartPos0)
                                                    End Select
                                                Case LabelSpacingType.MinorTextCenter
                                                    VerticalIncrement = SpecialFunctions.Add(HeightText, .LineWidth * StartPos0)
                                            End Select

                                            ' Entry is allocated and grown here too, as for a label shown as one line.
                                            If (TemplateOption.Legend.Entry Is Nothing) Then ReDim TemplateOption.Legend.Entry(10)
                                            If (TemplateOption.Legend.Entry.Count - 1 < TemplateOption.Legend.EntryId) Then ReDim Preserve TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId + 10)

                                            'Setting the line length
                                            Select Case Pass
                                                Case LegendLayoutPass.LegendDimensionPass
                                                    'Store the line length depandent
                                                    'first get width of symbol area
                                                    If (TemplateOption.Legend.TextLabels(k).ShowVertSpace <> OffOn.Off) Then
                                                        ' The extra gap is recorded only on the Startline
                                                        ' group's entry, so a whole block of group entries
                                                        ' gets one gap.
                                                        If (i = Startline) Then
                                                            TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).VerticalSpace = TemplateOption.Legend.TextLabels(k).VerticalSpace
                                                        End If
                                                    End If

                                                Case LegendLayoutPass.LegendDrawPass
                                                    'First draw the label icon
                                                    LineY = .LineLength

                                                    ' The entry records its start, its title and caption
                                                    ' sizes and the line length as its symbol width, as
                                                    ' in the single-entry case.
                                                    With TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId)
                                                        .Height = TemplateOption.Legend.VertPosition
                                                        .TitleHeight = TitleHeight : .TitleWidth = TitleWidth
                                                        .WidthText = WidthText : .WidthSymbol = LineY
                                                        If (TemplateOption.Legend.TextLabels(k).ShowVertSpace <> OffOn.Off) Then
                                                            If (i = Startline) Then
                                                                .VerticalSpace = TemplateOption.Legend.TextLabels(k).VerticalSpace
                                                            End If
                                                        End If
                                                    End With
                                                Case LegendLayoutPass.LegendPositionFullPass
                                                    ' LineLen is the stored line length rounded to
                                                    ' Integer; both group 0 and group i then get the
                                                    ' stored width back.
                                                    LineLen = .LineLength

                                                    'Resstore the width m
                                                    LineF.Border.Line.Group(0).Style.Width = .LineWidth : LineF.Border.Line.Group(i).Style.Width = .LineWidth

                                                    If (TemplateOption.Legend.Orientation = DisplayType.Horizontal) Then
                                                        z = TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).MaxHeight
                                                    Else
                                                        z = VerticalIncrement
                                                    End If
                                                    YfromTop = TemplateOption.Legend.Top + TemplateOption.Legend.MarginInside(2) + TemplateOption.Legend.THeightTitle + TemplateOption.Legend.SpacingBefore + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).Vert

                                                    If (TemplateOption.Legend.TextLabels(k).CustomTitle = OffOn.On) Then
                                                        ' Only the Endline group draws the custom title,
                                                        ' above its own entry.
                                                        If (i = Endline) Then
                                                            TitleEntryWidth = TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).WidthEntry
                                                            XfromLeft = TemplateOption.Legend.Left + TemplateOption.Legend.MarginInside(0) + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).HortSymbol

                                                            PlotFormFactory.DrawTextLine(TitleText, TitleEntryWidth, TitleHeight, XfromLeft, YfromTop, TxAlign.Left, g)
                                                            If (TemplateOption.Legend.Orientation = DisplayType.Vertical) Then
                                                                YfromTop = YfromTop + TitleHeight
                                                            End If
                                                        End If
                                                    End If
                                                    If (TemplateOption.Legend.Orientation = DisplayType.Horizontal) Then YfromTop = YfromTop + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).MaxTitleHeight

                                                    ' Line endpoints are placed through the row middle
                                                    ' and centered in the symbol column as in the
                                                    ' single-entry case, using LineLen as the length.
                                                    LineCenter = YfromTop + (z / 2) : LineCenter2 = LineCenter
                                                    XfromP = TemplateOption.Legend.Left + TemplateOption.Legend.MarginInside(0) + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).HortSymbol
                                                    XfromP = XfromP + (TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).SymbolSpace - LineLen) / 2
                                                    LineXEnd = XfromP + LineLen

                                                    XfromLeft = TemplateOption.Legend.Left + TemplateOption.Legend.MarginInside(0) + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).HortText
                                                    If (HeightText < TemplateOption.Legend.MaxTHeight) Then
                                                        zz = System.Math.Abs(TemplateOption.Legend.MaxTHeight - HeightText)
                                                        XfromLeft = XfromLeft + (zz * 0.15)
                                                    End If

                                                    YText = YfromTop + System.Math.Abs(z - HeightText) / 2
                                                    ' The caption gets the same horizontal shift and
                                                    ' vertical centering as in the single-entry case.
                                                    PlotFormFactory.DrawTextLine(TxT, WidthText, VerticalIncrement, XfromLeft, YText, TxAlign.Left, g)

                                            End Select

                                            'increment the vertical position
                                            Select Case TemplateOption.Legend.VertSpacingType
                                                Case LabelSpacingType.MajorTextCenter
                                                    Select Case Pass
                                                        Case LegendLayoutPass.LegendDimensionPass
                                                            TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + VerticalIncrement
                                                        Case LegendLayoutPass.LegendDrawPass, LegendLayoutPass.LegendPositionFullPass
                                                            TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + TemplateOption.Legend.MaxBoxHeight
                                                    End Select
                                                Case LabelSpacingType.MinorTextCenter
                                                    TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + VerticalIncrement
                                            End Select

                                            TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + (TemplateOption.Legend.SpacingBefore + TemplateOption.Legend.SpacingAfter)

                                            If (TemplateOption.Legend.Orientation = DisplayType.Vertical) Then
                                                ' In a vertical legend only the Startline group adds
                                                ' the label's extra gap to VertPosition.
                                                If (TemplateOption.Legend.TextLabels(k).ShowVertSpace <> OffOn.Off And i = Startline) Then
                                                    TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + TemplateOption.Legend.TextLabels(k).VerticalSpace
                                                End If
                                            End If
                                            Select Case Pass
                                                Case LegendLayoutPass.LegendDimensionPass
                                                    If (VerticalIncrement > TemplateOption.Legend.MaxBoxHeight) Then
                                                        TemplateOption.Legend.MaxBoxHeight = VerticalIncrement
                                                    End If
                                                Case LegendLayoutPass.LegendDrawPass
                                                    If (VerticalIncrement > TemplateOption.Legend.MaxBoxHeight) Then TemplateOption.Legend.MaxBoxHeight = VerticalIncrement
                                                    ' Height changes from a start position into the
                                                    ' height this group's entry used.
                                                    TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).Height = TemplateOption.Legend.VertPosition - TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).Height
                                                Case LegendLayoutPass.LegendPositionFullPass
                                            End Select
                                        End If
                                    Next i

                                ' Entries with a symbol per group: the symbol radius is derived
                                ' while measuring and kept on GroupLabels(i).SymRadiusTrend, which
                                ' the draw and position passes read back.
                                Case TextLabelSymbols.SymbolForEachText

                                    'do the vertical lines with a symbol for each text row
                                    ColumnId = 0
                                    For i = 1 To TemplateOption.PlotDataSet.NumGroups
                                        If TemplateOption.Legend.GroupLabels(i).Show Then
                                            'Do here for one line per variable (labtype)
                                            If Pass = 1 Then LegendLayout.AddLegendSection(ColumnId, TemplateOption.Legend.TextLabels(k).NewColumn, TemplateOption.Legend)

                                            'Set the current line group
                                            LineF.Border.Line.Grp = i

                                            'fill in the text structure first,  have they decided to use default text structure
                                            If .CustomFont = OffOn.Off Then
                                                TxT = TemplateOption.Legend.TextLabels(0).TxT.Clone

                                                ' In this variant only the Custom color source
                                                ' changes the caption color; Symbol and SymbolText
                                                ' keep the default label's color.
                                                Select Case TemplateOption.Legend.TLabColorSource
                                                    Case TextLabelStyle.Custom
                                                        TxT.Color = TemplateOption.Legend.TextLabels(0).TxT.Color
                                                    Case TextLabelStyle.Symbol
                                                    Case TextLabelStyle.SymbolText
                                                End Select
                                            Else
                                                TxT = .TxT.Clone
                                            End If

                                            'Complete the text structure
                                            If .CustomLayout = OffOn.Off Then
                                                AxisScaling.CopyTextLineStyle(TemplateOption.Legend.TextLabels(0).TxT, TxT)
                                            Else
                                                AxisScaling.CopyTextLineStyle(.TxT, TxT)
                                            End If

                                            'Now make any modifications to coincide with the legend layout/size
                                            TxT.VertAlign(TxT.LayType) = ZENDEZO.Enums._VertAlign.Top
                                            'set the label text
                                            Select Case TemplateOption.Legend.TextLabels(k).LabelOrder
                                                Case TextLabelOrder.VarParam
                                                    TxT.Text = TemplateOption.Legend.GroupLabels(i).TxT.Text & TemplateOption.Legend.TextLabels(k).CombiningText & TemplateOption.Legend.TextLabels(k).TxT.Text
                                                Case TextLabelOrder.ParamVar
                                                    TxT.Text = TemplateOption.Legend.TextLabels(k).TxT.Text & TemplateOption.Legend.TextLabels(k).CombiningText & TemplateOption.Legend.GroupLabels(i).TxT.Text
                                                Case TextLabelOrder.Var
                                                    TxT.Text = TemplateOption.Legend.GroupLabels(i).TxT.Text
                                                Case TextLabelOrder.Param
                                                    TxT.Text = TemplateOption.Legend.TextLabels(k).TxT.Text
                                            End Select

                                            'save the text label width/height/vert space top
                                            TemplateOption.Legend.EntryId = TemplateOption.Legend.EntryId + 1
                                            Select Case Pass
                                                Case LegendLayoutPass.LegendDimensionPass
                                                    TemplateOption.Legend.NumEntries = TemplateOption.Legend.NumEntries + 1
                                                    If (.CustomTitle = OffOn.On) Then
                                                        ChartRenderer2.MeasureTextLine(TitleText, .TitleWidth, .TitleHeight, g)
                                                    Else
                                                        .TitleWidth = 0
                                                        .TitleHeight = 0
                                                    End If
                                                    If (i = Endline) Then
                                                        TitleHeight = .TitleHeight : TitleWidth = .TitleWidth
                                                    Else
                                                        TitleHeight = 0 : TitleWidth = 0
                                                    End If

                                                    ChartRenderer2.MeasureTextLine(TxT, .TWidth, .THeight, g)
                                                    If .THeight > TemplateOption.Legend.MaxTHeight Then TemplateOption.Legend.MaxTHeight = .THeight
                                                    WidthText = .TWidth : HeightText = .THeight

                                                    'sort out the width
                                                    If (TemplateOption.Legend.TextLabels(k).CustomLength = OffOn.Off) Then
                                                        .LineLength = TemplateOption.Legend.TextLabels(0).Length
                                                    Else
                                                        .LineLength = TemplateOption.Legend.TextLabels(k).Length
                                                    End If

                                                    .LineWidth = LineF.Border.Line.Group(0).Style.Width
                                                    If (TemplateOption.Legend.TLabWidthSource = SourceType.CommonSource) Then
                                                        .LineWidth = TemplateOption.Legend.TextLabels(0).Width
                                                    End If
                                                    If (TemplateOption.Legend.TextLabels(k).CustomWidth = OffOn.On) Then
                                                        .LineWidth = TemplateOption.Legend.TextLabels(k).Width
                                                    End If

                                                    'sort out the Symbol properties
                                                    nmultFact = TemplateOption.Legend.GroupLabels(0).SymbolSize * 0.01
                                                    If (TemplateOption.Legend.GroupLabels(i).CustomSize = OffOn.Off) Then
                                                        nCustomSize = 1
                                                    Else
                                                        nCustomSize = TemplateOption.Legend.GroupLabels(i).SymbolSize * 0.01
                                                    End If

                                                    ' The text-based radius follows the caption height,
                                                    ' e.g. height 17 with both factors 1 gives 17 / 3.4
                                                    ' = 5, and with nCustomSize 1.5 gives 7.5.
                                                    TextRadius = HeightText / 3.4 * nmultFact * nCustomSize

                                                    'sort out the symbol properties
                                                    Select Case TemplateOption.Legend.GLabSymDisplayType
                                                        Case LegendDisplayTypes.ByData
                                                            Select Case TemplateOption.Legend.GLabUseActualSymSize
                                                                Case OffOn.Off
                                                                    If (Symbol.PcntSize > 0) Then
                                                                        Symbol.Radius = Symbol.Radius * nmultFact * nCustomSize * Symbol.PcntSize * 0.01
                                                                    Else
                                                                        Symbol.Radius = GlobalSettings.UpdateTimeoutSeconds * nmultFact * nCustomSize
                                                                    End If
                                                                    Symbol.PcntSize = 100
                                                                Case OffOn.On
                                                                    Symbol.Radius = TextRadius
                                                                    Symbol.PcntSize = 100
                                                            End Select
                                                        ' AsSquare uses a borderless square of the
                                                        ' text-based radius; AsCircle uses a borderless
                                                        ' circle with radius 0.
                                                        Case LegendDisplayTypes.AsSquare
                                                            Symbol.Shape.Value = ZENDEZO.Enums._SymbolShapes.Square
                                                            Symbol.BorderWidth = 0
                                                            Symbol.Radius = TextRadius
                                                            Symbol.PcntSize = 100
                                                        Case LegendDisplayTypes.AsCircle
                                                            Symbol.Shape.Value = ZENDEZO.Enums._SymbolShapes.Circle
                                                            Symbol.BorderWidth = 0
                                                            Symbol.Radius = 0
                                                            Symbol.PcntSize = 100
                                                    End Select
                                                    ' Symbol is a fresh local on every call, so the
                                                    ' measured radius is stored per group for the draw
                                                    ' and position passes.
                                                    TemplateOption.Legend.GroupLabels(i).SymRadiusTrend = Symbol.Radius
                                                Case LegendLayoutPass.LegendDrawPass
                                                    WidthText = .TWidth : HeightText = .THeight

                                                    If (i = Endline) Then
                                                        TitleHeight = .TitleHeight : TitleWidth = .TitleWidth
                                                    Else
                                                        TitleHeight = 0 : TitleWidth = 0
                                                    End If

                                                    'reset the similar
                                                    LineF.Border.Line.Group(i).Style.Width = .LineWidth
                                                    ' The draw pass restores the stored width for group
                                                    ' i and the radius saved while measuring.
                                                    Symbol.Radius = TemplateOption.Legend.GroupLabels(i).SymRadiusTrend
                                                    Symbol.PcntSize = 100
                                                Case LegendLayoutPass.LegendPositionFullPass
                                                    WidthText = .TWidth : HeightText = .THeight

                                                    If (i = Endline) Then
                                                        TitleHeight = .TitleHeight : TitleWidth = .TitleWidth
                                                    Else
                                                        TitleHeight = 0 : TitleWidth = 0
                                                    End If
                                                    ' The position pass restores the saved radius and
                                                    ' reapplies the square or circle shape; ByData
                                                    ' leaves whatever shape Symbol already has.
                                                    Symbol.Radius = TemplateOption.Legend.GroupLabels(i).SymRadiusTrend
                                                    Symbol.PcntSize = 100
                                                    'sort out the symbol properties
                                                    Select Case TemplateOption.Legend.GLabSymDisplayType
                                                        Case LegendDisplayTypes.ByData
                                                        Case LegendDisplayTypes.AsSquare
                                                            Symbol.Shape.Value = ZENDEZO.Enums._SymbolShapes.Square
                                                            Symbol.BorderWidth = 0
                                                        Case LegendDisplayTypes.AsCircle
                                                            Symbol.Shape.Value = ZENDEZO.Enums._SymbolShapes.Circle
                                                    End Select
                                            End Select

                                            'Calculate the initial changes
                                            StartPos0 = 1.2
                                            Select Case TemplateOption.Legend.VertSpacingType
                                                Case LabelSpacingType.MajorTextCenter
                                                    Select Case Pass
                                                        Case LegendLayoutPass.LegendDimensionPass
                                                            ' HeightSymbol combines the caption height with 2.8
                                                            ' times the symbol radius through
                                                            ' SpecialFunctions.Add, e.g. radius 5 contributes
                                                            ' 14.
                                                            VerticalIncrement = SpecialFunctions.Add(HeightText, .LineWidth * StartPos0)
                                                            HeightSymbol = SpecialFunctions.Add(HeightText, Symbol.Radius * 2.8)
                                                        Case LegendLayoutPass.LegendDrawPass, LegendLayoutPass.LegendPositionFullPass
                                                            VerticalIncrement = SpecialFunctions.Add(TemplateOption.Legend.MaxBoxHeight, .LineWidth * StartPos0)
                                                            HeightSymbol = SpecialFunctions.Add(HeightText, Symbol.Radius * 2.8)
                                                    End Select
                                                Case LabelSpacingType.MinorTextCenter
                                                    VerticalIncrement = SpecialFunctions.Add(HeightText, .LineWidth * StartPos0)
                                                    HeightSymbol = SpecialFunctions.Add(HeightText, Symbol.Radius * 2.8)
                                            End Select
                                            ' StartPos0 now holds half the symbol box height and
                                            ' pads the symbol width, e.g. HeightSymbol 28 adds 14
                                            ' to the line length.
                                            StartPos0 = HeightSymbol * 0.5
                                            ' Entry is allocated and grown here too, as for a label shown as one line.
                                            If (TemplateOption.Legend.Entry Is Nothing) Then ReDim TemplateOption.Legend.Entry(10)
                                            If (TemplateOption.Legend.Entry.Count - 1 < TemplateOption.Legend.EntryId) Then ReDim Preserve TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId + 10)

                                            'Setting the line length
                                            Select Case Pass
                                                Case LegendLayoutPass.LegendDimensionPass
                                                    'Store the line length depandent
                                                    'first get width of symbol area
                                                    LineY = .LineLength
                                                    ' The entry's symbol width is the line length
                                                    ' combined with that padding, so unlike the
                                                    ' line-only entries it includes room for the symbol.
                                                    WidthSymbol = SpecialFunctions.Add(LineY, StartPos0)
                                                    If (TemplateOption.Legend.TextLabels(k).ShowVertSpace <> OffOn.Off) Then
                                                        If (i = Startline) Then TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).VerticalSpace = TemplateOption.Legend.TextLabels(k).VerticalSpace
                                                    End If
                                                Case LegendLayoutPass.LegendDrawPass
                                                    LineY = .LineLength
                                                    WidthSymbol = SpecialFunctions.Add(LineY, StartPos0)

                                                    With TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId)
                                                        .Height = TemplateOption.Legend.VertPosition
                                                        .TitleHeight = TitleHeight : .TitleWidth = TitleWidth
                                                        .WidthText = WidthText : .WidthSymbol = WidthSymbol
                                                        If (TemplateOption.Legend.TextLabels(k).ShowVertSpace <> OffOn.Off) Then
                                                            If (i = Startline) Then .VerticalSpace = TemplateOption.Legend.TextLabels(k).VerticalSpace
                                                        End If
                                                    End With
                                                Case LegendLayoutPass.LegendPositionFullPass
                                                    'Restore the widths
                                                    LineF.Border.Line.Group(i).Style.Width = .LineWidth : LineF.Border.Line.Group(0).Style.Width = .LineWidth
                                                    LineY = .LineLength
                                                    BoxHeight = SpecialFunctions.Add(VerticalIncrement, HeightSymbol)

                                                    If (TemplateOption.Legend.Orientation = DisplayType.Horizontal) Then
                                                        z = TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).MaxHeight
                                                    Else
                                                        ' In a vertical legend the row height z is the
                                                        ' symbol box height instead of VerticalIncrement.
                                                        z = HeightSymbol
                                                    End If
                                                    YfromTop = TemplateOption.Legend.Top + TemplateOption.Legend.MarginInside(2) + TemplateOption.Legend.SpacingBefore + TemplateOption.Legend.THeightTitle + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).Vert

                                                    If (TemplateOption.Legend.TextLabels(k).CustomTitle = OffOn.On) Then
                                                        If (i = Endline) Then
                                                            TitleEntryWidth = TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).WidthEntry
                                                            XfromLeft = TemplateOption.Legend.Left + TemplateOption.Legend.MarginInside(0) + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).HortSymbol

                                                            PlotFormFactory.DrawTextLine(TitleText, TitleEntryWidth, TitleHeight, XfromLeft, YfromTop, TxAlign.Left, g)
                                                            If (TemplateOption.Legend.Orientation = DisplayType.Vertical) Then
                                                                YfromTop = YfromTop + TitleHeight
                                                            End If
                                                        End If
                                                    End If
                                                    If (TemplateOption.Legend.Orientation = DisplayType.Horizontal) Then YfromTop = YfromTop + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).MaxTitleHeight

                                                    'Set the Zz dimension first and set the Hortline

                                                    Select Case TemplateOption.Legend.VertSpacingType
                                                        ' SymbolCenter is the symbol's offset from the entry
                                                        ' top, a little above half: MajorTextCenter divides
                                                        ' the combined increment and row height,
                                                        ' MinorTextCenter only the row height, e.g. z 28
                                                        ' gives 28 / 2.1 ≈ 13.33, stored as 13.
                                                        Case LabelSpacingType.MajorTextCenter
                                                            SymbolCenter = SpecialFunctions.Add(VerticalIncrement, z) / 2.1
                                                        Case LabelSpacingType.MinorTextCenter
                                                            SymbolCenter = z / 2.1
                                                    End Select
                                                    ' The symbol is drawn at this height, and the line
                                                    ' coordinates below use it too.
                                                    LineCenter = YfromTop + SymbolCenter : LineCenter2 = LineCenter

                                                    XfromP = TemplateOption.Legend.Left + TemplateOption.Legend.MarginInside(0) + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).HortSymbol
                                                    XfromP = XfromP + (TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).SymbolSpace - LineY) / 2
                                                    LineXEnd = XfromP + LineY

                                                    XfromLeft = TemplateOption.Legend.Left + TemplateOption.Legend.MarginInside(0) + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).HortText
                                                    If (HeightText < TemplateOption.Legend.MaxTHeight) Then
                                                        zz = System.Math.Abs(TemplateOption.Legend.MaxTHeight - HeightText)
                                                        XfromLeft = XfromLeft + (zz * 0.15)
                                                    End If

                                                    ' The caption is centered in the row and, when
                                                    ' shorter than BoxHeight, lowered by half the
                                                    ' difference, e.g. BoxHeight 40 and caption 14 add
                                                    ' 13.
                                                    YText = YfromTop + System.Math.Abs(z - HeightText) / 2
                                                    If (HeightText < BoxHeight) Then
                                                        zz = System.Math.Abs(BoxHeight - HeightText)
                                                        YText = YText + (zz * 0.5)
                                                    End If
                                                    PlotFormFactory.DrawTextLine(TxT, WidthText, VerticalIncrement, XfromLeft, YText, TxAlign.Left, g)

                                                    ' The symbol is centered horizontally in the entry's
                                                    ' symbol column, at HortSymbol plus half of
                                                    ' SymbolSpace from the legend's inner left edge.
                                                    SymbolX = TemplateOption.Legend.Left + TemplateOption.Legend.MarginInside(0) + TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).HortSymbol + (TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).SymbolSpace / 2)
                                                    SymbolY = LineCenter
                                                    AxisHelper.DrawSymbol(Symbol, SymbolX, SymbolY, g)
                                            End Select

                                            'increment the vertical position
                                            Select Case TemplateOption.Legend.VertSpacingType
                                                Case LabelSpacingType.MajorTextCenter
                                                    Select Case Pass
                                                        Case LegendLayoutPass.LegendDimensionPass
                                                            ' Measuring steps by the row increment plus the
                                                            ' symbol box height; under MajorTextCenter the later
                                                            ' passes step by MaxBoxHeight instead.
                                                            TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + SpecialFunctions.Add(VerticalIncrement, HeightSymbol)
                                                        Case LegendLayoutPass.LegendDrawPass, LegendLayoutPass.LegendPositionFullPass
                                                            TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + TemplateOption.Legend.MaxBoxHeight
                                                    End Select
                                                Case LabelSpacingType.MinorTextCenter
                                                    TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + SpecialFunctions.Add(VerticalIncrement, HeightSymbol)
                                            End Select

                                            TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + (TemplateOption.Legend.SpacingBefore + TemplateOption.Legend.SpacingAfter)

                                            If (TemplateOption.Legend.Orientation = DisplayType.Vertical) Then
                                                If (TemplateOption.Legend.TextLabels(k).ShowVertSpace <> OffOn.Off And i = Startline) Then TemplateOption.Legend.VertPosition = TemplateOption.Legend.VertPosition + TemplateOption.Legend.TextLabels(k).VerticalSpace
                                            End If

                                            Select Case Pass
                                                Case LegendLayoutPass.LegendDimensionPass
                                                    ' MaxBoxHeight takes the larger of the increment and
                                                    ' the symbol height separately, not the sum the
                                                    ' measuring pass stepped by.
                                                    If (VerticalIncrement > TemplateOption.Legend.MaxBoxHeight) Then TemplateOption.Legend.MaxBoxHeight = VerticalIncrement
                                                    If (HeightSymbol > TemplateOption.Legend.MaxBoxHeight) Then TemplateOption.Legend.MaxBoxHeight = HeightSymbol
                                                Case LegendLayoutPass.LegendDrawPass
                                                    If (VerticalIncrement > TemplateOption.Legend.MaxBoxHeight) Then TemplateOption.Legend.MaxBoxHeight = VerticalIncrement
                                                    If (HeightSymbol > TemplateOption.Legend.MaxBoxHeight) Then TemplateOption.Legend.MaxBoxHeight = HeightSymbol
                                                    ' Height changes from a start position into the
                                                    ' height this group's symbol entry used.
                                                    TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).Height = TemplateOption.Legend.VertPosition - TemplateOption.Legend.Entry(TemplateOption.Legend.EntryId).Height
                                                Case LegendLayoutPass.LegendPositionFullPass
                                            End Select
                                        End If
                                    Next i
                            End Select
                    End Select

                End If
            End With
        End Sub

    End Module
End Namespace
