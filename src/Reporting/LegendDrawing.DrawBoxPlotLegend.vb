' Draws the legend for a box plot in three passes chosen by Stage. Pass 1 measures each entry's
' text, title, line length and line width, counts the entries and records the tallest text and the
' tallest entry. Pass 2 writes each entry's start position, title size, text width, symbol width
' and extra space into Legend.Entry. Pass 3 paints titles, line segments, optional group symbols
' and text at positions read back from Legend.Entry. Text label n always describes the n-th line
' style collected from the box settings, and it yields either one entry or one entry per shown
' group. EntryId, VertPosition, MaxTHeight and MaxBoxHeight live in BPStruct.Legend and are only
' ever advanced here, so an entry keeps the same index in every pass only if EntryId starts from
' the same value each time.
Imports System.Math
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module LegendDrawing

    ''' <summary>
    ''' Stage selects the pass: 1 measures, 2 records layout, 3 draws. Any other value skips every
    ''' stage-specific step but still raises EntryId and still adds the spacing terms to
    ''' VertPosition. BPStruct is changed in place, because its Legend counters, the Entry array and
    ''' the per-label measurements are written here. g is used both to measure text in pass 1 and to
    ''' draw in pass 3.
    ''' </summary>
    Public Sub DrawBoxPlotLegend(Stage As Integer, ByRef BPStruct As BoxPlotStructure, ByRef g As Graphics)


        Dim i As Integer

        Dim s As String

        ' Holds a resolved line format. Only its Fill and Transparency are read, and only when
        ' TLabColorSource is 1, so that the text colour follows the colour of the line it labels.
        Dim objLine As New LineStructure

        Dim sngStringWidth As Single

        Dim sngStringHeight As Single

        Dim n As Integer

        Dim TextStruct As TextLineStructure = Nothing

        'variables for title

        Dim TitleStruct As New TextLineStructure

        ' Title size for the current entry. In the per-group branches only the first shown group
        ' keeps the label's measured title size; every later group of the same label gets zero, so
        ' the title's room is counted once.
        Dim sngTitleHeight As Single

        Dim sngTitleWidth As Single

        ' Used only by the symbol branch. It is built from the text height and 2.8 times the
        ' symbol radius, and half of it serves as the symbol allowance added to the line length.
        Dim SpacingHeight As Single

        ' Height of an entry for a label that is shown once, built from the text height (or
        ' MaxBoxHeight) and the line width.
        Dim EntryHeight As Single

        ' Height of one per-group entry drawn as a line only. It follows the same rule as
        ' EntryHeight.
        Dim GroupEntryHeight As Single

        ' Height of one per-group entry drawn as a line plus a symbol. It is used together with
        ' SpacingHeight.
        Dim SymbolEntryHeight As Single

        TextStruct.AllocateArrays()
        TitleStruct.AllocateArrays()

        ' Index 0 is never filled, so that line style n lines up with text label n. The ReDim
        ' below sizes the array to indexes 1 to 4 or 1 to 8.
        Dim intLineType(0) As LineType


        Dim ThisLine As LineType

        ' With one factor, labels 1 to 4 map to the side 0 between line, the 50 between line, the
        ' side 1 between line and the between-means line. With more factors, labels 1 to 8 keep
        ' the first three, add the side 0 within, 50 within and side 1 within lines, and end with
        ' between-means and within-means.
        If BPStruct.NumFactors = 1 Then
            ReDim intLineType(4)
            intLineType(1) = CType(BPStruct.Box.Side(0).ConnectBetween.Clone, LineType)
            intLineType(2) = CType(BPStruct.Box.ConnectBetween50.Clone, LineType)
            intLineType(3) = CType(BPStruct.Box.Side(1).ConnectBetween.Clone, LineType)
            intLineType(4) = CType(BPStruct.Box.ConnectBetweenMeans.Clone, LineType)
        Else
            ReDim intLineType(8)
            intLineType(1) = CType(BPStruct.Box.Side(0).ConnectBetween.Clone, LineType)
            intLineType(2) = CType(BPStruct.Box.ConnectBetween50.Clone, LineType)
            intLineType(3) = CType(BPStruct.Box.Side(1).ConnectBetween.Clone, LineType)
            intLineType(4) = CType(BPStruct.Box.Side(0).ConnectWithin.Clone, LineType)
            intLineType(5) = CType(BPStruct.Box.ConnectWithin50.Clone, LineType)
            intLineType(6) = CType(BPStruct.Box.Side(1).ConnectWithin.Clone, LineType)
            intLineType(7) = CType(BPStruct.Box.ConnectBetweenMeans.Clone, LineType)
            intLineType(8) = CType(BPStruct.Box.ConnectWithinMeans.Clone, LineType)
        End If


        i = 0

        ' Each text label is handled in turn. A label produces entries only when it is set to show
        ' and its line style is active, so a hidden label uses no EntryId and no vertical space in
        ' any pass.
        For n = 1 To BPStruct.Legend.NumTLab
            i = 0
            If BPStruct.Legend.TextLabels(n).Show <> 0 And intLineType(n).Active <> 0 Then

                ' ThisLine is the line this label's entries are drawn with. Its Grp and style
                ' widths are changed below to suit the legend before it is passed to
                ' DrawGroupedSegment.
                ThisLine = CType(intLineType(n).Clone, LineType)

                ' TitleStruct is replaced only for a label with a custom title. Otherwise it keeps
                ' whatever it held before, and for this label the title is neither measured nor
                ' drawn.
                If BPStruct.Legend.TextLabels(n).CustomTitle = 1 Then
                    TitleStruct = CType(BPStruct.Legend.TextLabels(n).Title.Clone, TextLineStructure)
                End If

                ' ShowByGroups 0 gives one legend entry for the label. A value of 1 gives one
                ' entry for each shown group. Any other value adds nothing for this label.
                Select Case BPStruct.Legend.TextLabels(n).ShowByGroups

                    Case 0


                        ' Only the measuring pass registers the entry with LegendLayout, passing
                        ' the label's NewColumn flag with it.
                        If Stage = 1 Then
                            LegendLayout.AddLegendSection(i, BPStruct.Legend.TextLabels(n).NewColumn, BPStruct.Legend)
                        End If


                        ' The colour is taken from label 1's text, or, when TLabColorSource is 1,
                        ' from the fill of the line format resolved against the side 0 box fill.
                        ' Both results are then overwritten by the clone assignment below.
                        Select Case BPStruct.Legend.TLabColorSource

                            Case 0
                                TextStruct.Color = BPStruct.Legend.TextLabels(1).TxT.Color

                            Case 1
                                objLine = AxisHelper.GetLineFormat(1, ThisLine.Line, BPStruct.Box.Side(0).BoxFill)
                                TextStruct.Color = AxisScaling.GetFillArgb(objLine.Fill)
                                TextStruct.Transparency = objLine.Transparency

                        End Select

                        ' Without a custom font, the text starts from label 1's text settings and
                        ' its colour is applied again by the same source rule. With a custom font,
                        ' the label's own text settings are used unchanged, including their
                        ' colour.
                        If BPStruct.Legend.TextLabels(n).CustomFont = 0 Then
                            TextStruct = CType(BPStruct.Legend.TextLabels(1).TxT.Clone, TextLineStructure)
                            Select Case BPStruct.Legend.TLabColorSource

                                Case 0
                                    TextStruct.Color = BPStruct.Legend.TextLabels(1).TxT.Color

                                Case 1
                                    objLine = AxisHelper.GetLineFormat(1, ThisLine.Line, BPStruct.Box.Side(0).BoxFill)
                                    TextStruct.Color = AxisScaling.GetFillArgb(objLine.Fill)
                                    TextStruct.Transparency = objLine.Transparency
                            End Select


                        Else
                            TextStruct = CType(BPStruct.Legend.TextLabels(n).TxT.Clone, TextLineStructure)
                        End If


                        ' Layout style comes from label 1 unless the label has a custom layout.
                        ' This choice is made independently of the font choice above.
                        If BPStruct.Legend.TextLabels(n).CustomLayout = 0 Then
                            AxisScaling.CopyTextLineStyle(BPStruct.Legend.TextLabels(1).TxT, TextStruct)
                        Else
                            AxisScaling.CopyTextLineStyle(BPStruct.Legend.TextLabels(n).TxT, TextStruct)
                        End If


                        ' Vertical alignment for the text's current layout type is set to 0 for
                        ' every entry, which overrides any value held by the cloned settings.
                        TextStruct.VertAlign(TextStruct.LayType) = 0

                        ' For a label shown once, the entry text is the label text alone, with no
                        ' group name added.
                        TextStruct.Text = BPStruct.Legend.TextLabels(n).TxT.Text
                        ' EntryId is raised before any stage work. As a result, the first entry is
                        ' written one above the starting value, and Entry(0) stays unused when
                        ' EntryId starts at 0.
                        BPStruct.Legend.EntryId += 1
                        Select Case Stage

                            ' Pass 1 counts the entry and measures the title and text into the
                            ' label's TitleWidth/TitleHeight and TWidth/THeight. Passes 2 and 3
                            ' read these stored sizes back instead of measuring again.
                            Case 1

                                'need to create string to check width
                                BPStruct.Legend.NumEntries += 1

                                ' When there is no custom title, the title size is reset to zero,
                                ' so pass 2 stores zero title dimensions for this entry.
                                If BPStruct.Legend.TextLabels(n).CustomTitle = 1 Then
                                    ChartRenderer2.MeasureTextLine(TitleStruct, BPStruct.Legend.TextLabels(n).TitleWidth, BPStruct.Legend.TextLabels(n).TitleHeight, g)
                                Else
                                    BPStruct.Legend.TextLabels(n).TitleWidth = 0
                                    BPStruct.Legend.TextLabels(n).TitleHeight = 0
                                End If

                                sngTitleHeight = BPStruct.Legend.TextLabels(n).TitleHeight
                                sngTitleWidth = BPStruct.Legend.TextLabels(n).TitleWidth

                                ' Measures the text as it will be drawn, with the font, layout and
                                ' colour chosen above.
                                ChartRenderer2.MeasureTextLine(TextStruct, BPStruct.Legend.TextLabels(n).TWidth, BPStruct.Legend.TextLabels(n).THeight, g)


                                ' MaxTHeight keeps the tallest text of all entries measured so
                                ' far. Pass 3 uses it to nudge shorter text to the right.
                                If BPStruct.Legend.TextLabels(n).THeight > BPStruct.Legend.MaxTHeight Then
                                    BPStruct.Legend.MaxTHeight = BPStruct.Legend.TextLabels(n).THeight
                                End If

                                sngStringWidth = BPStruct.Legend.TextLabels(n).TWidth
                                sngStringHeight = BPStruct.Legend.TextLabels(n).THeight


                                ' The line length falls back to label 0's Length unless the label
                                ' sets a custom length.
                                If BPStruct.Legend.TextLabels(n).CustomLength = 0 Then
                                    BPStruct.Legend.TextLabels(n).LineLength = BPStruct.Legend.TextLabels(0).Length
                                Else
                                    BPStruct.Legend.TextLabels(n).LineLength = BPStruct.Legend.TextLabels(n).Length
                                End If

                                ' The line width starts at the drawn line's group 0 width. It is
                                ' replaced by label 0's Width when TLabWidthSource is 1, and
                                ' finally by the label's own Width when CustomWidth is 1, so the
                                ' custom width wins. Example: style width 1, label 0 width 2,
                                ' source 1 and no custom width give 2.
                                BPStruct.Legend.TextLabels(n).LineWidth = ThisLine.Line.Group(0).Style.Width
                                If BPStruct.Legend.TLabWidthSource = 1 Then BPStruct.Legend.TextLabels(n).LineWidth = BPStruct.Legend.TextLabels(0).Width
                                If BPStruct.Legend.TextLabels(n).CustomWidth = 1 Then BPStruct.Legend.TextLabels(n).LineWidth = BPStruct.Legend.TextLabels(n).Width


                                ' For a label shown once, Grp is reset to 0, whereas the per-group
                                ' branches set it to the group index.
                                ThisLine.Line.Grp = 0

                            ' Passes 2 and 3 reuse the text and title sizes stored in pass 1
                            ' rather than measuring again.
                            Case 2

                                sngStringWidth = BPStruct.Legend.TextLabels(n).TWidth
                                sngStringHeight = BPStruct.Legend.TextLabels(n).THeight

                                'need title dims for first string
                                sngTitleHeight = BPStruct.Legend.TextLabels(n).TitleHeight
                                sngTitleWidth = BPStruct.Legend.TextLabels(n).TitleWidth


                                ' The width chosen in pass 1 is written into group 0's style. CInt
                                ' rounds it to a whole number, so 2.6 becomes 3.
                                ThisLine.Line.Group(0).Style.Width = CInt(BPStruct.Legend.TextLabels(n).LineWidth)


                            Case 3

                                sngStringWidth = BPStruct.Legend.TextLabels(n).TWidth
                                sngStringHeight = BPStruct.Legend.TextLabels(n).THeight


                                'need title dims for first string
                                sngTitleHeight = BPStruct.Legend.TextLabels(n).TitleHeight
                                sngTitleWidth = BPStruct.Legend.TextLabels(n).TitleWidth

                                ' As in pass 1, the drawn line is set back to Grp 0 before
                                ' painting.
                                ThisLine.Line.Grp = 0

                        End Select


                        ' Scales the line width into the entry height. A width of 2 contributes
                        ' 2.4 next to the text height.
                        Dim MaxLineHeight As Single = 1.2

                        ' VertSpacingType 0 spaces entries evenly: pass 1 sizes each entry from
                        ' its own text, and passes 2 and 3 base the height on MaxBoxHeight, the
                        ' largest entry found in pass 1. Type 1 sizes every entry from its own
                        ' text in all passes. Any other value leaves EntryHeight as it was for the
                        ' previous entry.
                        Select Case BPStruct.Legend.VertSpacingType

                            Case 0

                                Select Case Stage

                                    Case 1

                                        EntryHeight = SpecialFunctions.Add(sngStringHeight, BPStruct.Legend.TextLabels(n).LineWidth * MaxLineHeight)

                                    Case 2, 3

                                        EntryHeight = SpecialFunctions.Add(BPStruct.Legend.MaxBoxHeight, BPStruct.Legend.TextLabels(n).LineWidth * MaxLineHeight)

                                End Select


                            Case 1

                                EntryHeight = SpecialFunctions.Add(sngStringHeight, BPStruct.Legend.TextLabels(n).LineWidth * MaxLineHeight)

                        End Select


                        ' The Entry array is created on first use with indexes 0 to 10.
                        If BPStruct.Legend.Entry Is Nothing Then
                            ReDim BPStruct.Legend.Entry(10)
                        End If

                        Dim LastEntryIndex As Integer = BPStruct.Legend.Entry.Count - 1

                        ' When EntryId passes the last index, the array is grown to EntryId + 10
                        ' with Preserve, so earlier entries keep their values. For example, 11
                        ' elements and EntryId 11 become 22 elements, indexed 0 to 21.
                        If LastEntryIndex < BPStruct.Legend.EntryId Then
                            ReDim Preserve BPStruct.Legend.Entry(BPStruct.Legend.EntryId + 10)
                        End If

                        ' Work for each pass: pass 1 notes the label's extra vertical space, pass
                        ' 2 fills in the entry's layout fields, and pass 3 draws the entry.
                        Select Case Stage
                            Case 1
                                ' The extra vertical space is stored on the entry only when the
                                ' label asks for it. Otherwise the field keeps whatever it already
                                ' held.
                                If BPStruct.Legend.TextLabels(n).ShowVertSpace <> 0 Then
                                    BPStruct.Legend.Entry(BPStruct.Legend.EntryId).VerticalSpace = BPStruct.Legend.TextLabels(n).VerticalSpace
                                End If


                            Case 2


                                Dim LineLength As Single = BPStruct.Legend.TextLabels(n).LineLength

                                ' Height holds the starting VertPosition for now. After
                                ' VertPosition is advanced further down, it is turned into the
                                ' height this entry used. WidthSymbol is the line length, which
                                ' pass 3 reads back as the segment length.
                                With BPStruct.Legend.Entry(BPStruct.Legend.EntryId)

                                    .Height = BPStruct.Legend.VertPosition
                                    .TitleHeight = sngTitleHeight
                                    .TitleWidth = sngTitleWidth
                                    .WidthText = sngStringWidth
                                    .WidthSymbol = LineLength

                                    If BPStruct.Legend.TextLabels(n).ShowVertSpace <> 0 Then
                                        .VerticalSpace = BPStruct.Legend.TextLabels(n).VerticalSpace
                                    End If

                                End With


                            ' Pass 3 reads Vert, HortSymbol, HortText, SymbolSpace, MaxHeight,
                            ' MaxTitleHeight and WidthEntry from the entry. This method never
                            ' writes those fields, so they must be filled in before this pass
                            ' runs.
                            Case 3

                                Dim HeightSymbol As Single

                                Dim CentreY As Integer

                                Dim SymbolSpace As Integer

                                Dim LineStartX As Integer
                                Dim LineEndY As Integer
                                Dim LineEndX As Integer
                                Dim TextStartX As Single
                                Dim TextStartY As Integer

                                ThisLine.Line.Group(0).Style.Width = CInt(BPStruct.Legend.TextLabels(n).LineWidth)
                                ' With Orientation 1, the symbol height is the entry's MaxHeight.
                                ' Otherwise it is this entry's own computed height.
                                If BPStruct.Legend.Orientation = 1 Then
                                    HeightSymbol = BPStruct.Legend.Entry(BPStruct.Legend.EntryId).MaxHeight
                                Else
                                    HeightSymbol = EntryHeight
                                End If
                                ' This local SymbolSpace is the line length stored in pass 2,
                                ' rounded to a whole number. It is separate from
                                ' Entry.SymbolSpace, which is the width of the slot the line is
                                ' centred in.
                                SymbolSpace = CInt(BPStruct.Legend.Entry(BPStruct.Legend.EntryId).WidthSymbol)
                                ' Top of the entry: the legend top, plus MarginInside(2), the
                                ' legend title height, SpacingBefore and the entry's Vert offset.
                                TextStartY = CInt(BPStruct.Legend.Top + BPStruct.Legend.MarginInside(2) _
                                                  + BPStruct.Legend.THeightTitle + BPStruct.Legend.SpacingBefore + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).Vert)

                                ' The custom title is drawn at the symbol column, using the
                                ' entry's WidthEntry as its width. With Orientation 0, the line
                                ' and text then move down by the title height, so they sit below
                                ' the title.
                                If BPStruct.Legend.TextLabels(n).CustomTitle = 1 Then

                                    Dim TitleEndX As Single
                                    Dim TitleStartX As Single

                                    TitleEndX = BPStruct.Legend.Entry(BPStruct.Legend.EntryId).WidthEntry
                                    TitleStartX = BPStruct.Legend.Left + BPStruct.Legend.MarginInside(0) _
                                                      + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).HortSymbol
                                    PlotFormFactory.DrawTextLine(TitleStruct, TitleEndX, sngTitleHeight, CInt(TitleStartX), TextStartY, 1, g)

                                    If BPStruct.Legend.Orientation = 0 Then TextStartY = CInt(TextStartY + sngTitleHeight)

                                End If

                                ' With Orientation 1, the line and text are shifted down by the
                                ' entry's MaxTitleHeight rather than by this label's own title
                                ' height.
                                If BPStruct.Legend.Orientation = 1 Then
                                    TextStartY = CInt(TextStartY + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).MaxTitleHeight)
                                End If


                                ' The segment is horizontal at half the symbol height below the
                                ' top. For example, a top of 100 and a height of 20 put it at y
                                ' 110.
                                CentreY = CInt(TextStartY + HeightSymbol / 2)
                                LineEndY = CentreY

                                LineStartX = CInt(BPStruct.Legend.Left + BPStruct.Legend.MarginInside(0) _
                                               + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).HortSymbol)
                                LineStartX = CInt(LineStartX + (BPStruct.Legend.Entry(BPStruct.Legend.EntryId).SymbolSpace - SymbolSpace) / 2)
                                LineEndX = LineStartX + SymbolSpace

                                ' The segment is drawn with ThisLine.Line, whose Grp and width
                                ' were set above.
                                AxisHelper.DrawGroupedSegment(0, LineStartX, CentreY, LineEndX, LineEndY, ThisLine.Line, g)

                                TextStartX = BPStruct.Legend.Left + BPStruct.Legend.MarginInside(0) _
                                              + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).HortText

                                ' Text shorter than the tallest legend text is shifted right by 15
                                ' percent of the height difference. For example, start 50,
                                ' MaxTHeight 20 and text height 14 give 50.9, which CInt turns
                                ' into 51 when drawing.
                                If sngStringHeight < BPStruct.Legend.MaxTHeight Then
                                    Dim diffTHeights As Single

                                    diffTHeights = Abs(BPStruct.Legend.MaxTHeight - sngStringHeight)
                                    TextStartX = CSng(TextStartX + diffTHeights * 0.15)
                                End If

                                Dim TextStartYVar As Integer
                                ' Centres the text vertically against the symbol height. A symbol
                                ' of 20 and text of 12 put the text top 4 below TextStartY.
                                ' Because of Abs, text taller than the symbol is also moved down,
                                ' never up.
                                TextStartYVar = CInt(TextStartY + Abs(HeightSymbol - sngStringHeight) / 2)

                                ' The text is drawn in a box as wide as its measured width and as
                                ' tall as EntryHeight.
                                PlotFormFactory.DrawTextLine(TextStruct, sngStringWidth, EntryHeight, CInt(TextStartX), TextStartYVar, 1, g)

                        End Select

                        ' VertPosition advances after the entry in every pass. It grows by the
                        ' entry's own height in pass 1 or whenever type 1 is used, and by
                        ' MaxBoxHeight in passes 2 and 3 with type 0. CInt rounds each sum.
                        Select Case BPStruct.Legend.VertSpacingType
                            Case 0
                                Select Case Stage
                                    Case 1
                                        BPStruct.Legend.VertPosition = CInt(BPStruct.Legend.VertPosition + EntryHeight)
                                    Case 2, 3
                                        BPStruct.Legend.VertPosition = CInt(BPStruct.Legend.VertPosition + BPStruct.Legend.MaxBoxHeight)
                                End Select
                            Case 1
                                BPStruct.Legend.VertPosition = CInt(BPStruct.Legend.VertPosition + EntryHeight)
                        End Select


                        ' SpacingBefore and SpacingAfter are added after every entry, whatever the
                        ' pass or spacing type.
                        BPStruct.Legend.VertPosition += BPStruct.Legend.SpacingBefore + BPStruct.Legend.SpacingAfter

                        ' The label's extra VerticalSpace moves later entries down only with
                        ' Orientation 0. Passes 1 and 2 still record it on the entry under any
                        ' orientation.
                        If BPStruct.Legend.Orientation = 0 Then
                            If BPStruct.Legend.TextLabels(n).ShowVertSpace <> 0 Then
                                BPStruct.Legend.VertPosition = BPStruct.Legend.VertPosition + BPStruct.Legend.TextLabels(n).VerticalSpace
                            End If
                        End If


                        Select Case Stage

                            Case 1

                                ' MaxBoxHeight collects the largest entry height seen in pass 1.
                                ' Type 0 spacing uses it as the step in passes 2 and 3.
                                If EntryHeight > BPStruct.Legend.MaxBoxHeight Then BPStruct.Legend.MaxBoxHeight = EntryHeight

                            Case 2

                                If EntryHeight > BPStruct.Legend.MaxBoxHeight Then BPStruct.Legend.MaxBoxHeight = EntryHeight
                                ' Height becomes the distance VertPosition moved for this entry,
                                ' spacing and vertical space included. Example: a start of 40 and
                                ' an entry of 14.4 round to 54; spacing of 2 plus 3 makes 59, so
                                ' Height is 19.
                                BPStruct.Legend.Entry(BPStruct.Legend.EntryId).Height = BPStruct.Legend.VertPosition - BPStruct.Legend.Entry(BPStruct.Legend.EntryId).Height

                            Case 3

                        End Select

                    ' Per-group entries: one entry for each group whose GroupLabels Show flag is
                    ' non-zero, taken in group order.
                    Case 1

                        Dim CountEntries As Integer = 0

                        Dim m As Integer
                        ' CountEntries ends as the highest shown group index, so the label's extra
                        ' vertical space is applied only after its last group entry. It stays 0 if
                        ' no group is shown, and then the loops below add nothing.
                        For m = 1 To BPStruct.PlotData.NumGroups

                            If BPStruct.Legend.GroupLabels(m).Show <> 0 Then
                                CountEntries = m
                            End If

                        Next m

                        Dim l As Integer
                        Dim CountTitle As Integer = 0

                        ' CountTitle is the lowest shown group index, so the custom title is kept
                        ' and drawn only with the first group entry. For example, groups 1 to 4
                        ' with Show set to 0, 1, 1, 0 give CountTitle 2 and CountEntries 3.
                        For l = 1 To BPStruct.PlotData.NumGroups
                            If BPStruct.Legend.GroupLabels(l).Show <> 0 Then
                                CountTitle = l
                                Exit For
                            End If
                        Next l


                        ' ShowSymbols 0 draws a line for each group. A value of 1 also draws the
                        ' group's mild outlier symbol on the line. Any other value adds nothing.
                        Select Case BPStruct.Legend.TextLabels(n).ShowSymbols

                            Case 0


                                i = 0

                                For m = 1 To BPStruct.PlotData.NumGroups

                                    If BPStruct.Legend.GroupLabels(m).Show <> 0 Then

                                        ' As with single entries, only pass 1 registers each group
                                        ' entry with LegendLayout.
                                        If Stage = 1 Then
                                            LegendLayout.AddLegendSection(i, BPStruct.Legend.TextLabels(n).NewColumn, BPStruct.Legend)
                                        End If

                                        ' Grp is set to the group index before the colour is
                                        ' resolved and the segment is drawn.
                                        ThisLine.Line.Grp = m

                                        ' Defaults here come from label 1's text. When
                                        ' TLabColorSource is 1, the colour follows the line format
                                        ' resolved for group m against the side 0 mild outlier
                                        ' symbols.
                                        If BPStruct.Legend.TextLabels(n).CustomFont = 0 Then
                                            TextStruct = CType(BPStruct.Legend.TextLabels(1).TxT.Clone, TextLineStructure)
                                            Select Case BPStruct.Legend.TLabColorSource

                                                Case 0
                                                    TextStruct.Color = BPStruct.Legend.TextLabels(1).TxT.Color

                                                Case 1
                                                    objLine = AxisHelper.ResolveLineFormat(m, ThisLine.Line, BPStruct.Box.Side(0).OutlierMildSymbols)
                                                    TextStruct.Color = AxisScaling.GetFillArgb(objLine.Fill)
                                                    TextStruct.Transparency = objLine.Transparency
                                            End Select

                                        Else
                                            TextStruct = CType(BPStruct.Legend.TextLabels(n).TxT.Clone, TextLineStructure)
                                        End If

                                        ' Layout comes from label 1 unless the label has a custom
                                        ' layout.
                                        If BPStruct.Legend.TextLabels(n).CustomLayout = 0 Then
                                            AxisScaling.CopyTextLineStyle(BPStruct.Legend.TextLabels(1).TxT, TextStruct)
                                        Else
                                            AxisScaling.CopyTextLineStyle(BPStruct.Legend.TextLabels(n).TxT, TextStruct)
                                        End If

                                        TextStruct.VertAlign(TextStruct.LayType) = 0

                                        ' LabelOrder 0 joins group, combining text and label; 1
                                        ' joins label, combining text and group; 2 uses the group
                                        ' only; 3 uses the label only. Any other value keeps the
                                        ' text of the cloned settings. For example, group "A",
                                        ' combining text " - " and label "Median" give "A -
                                        ' Median" for order 0.
                                        Select Case BPStruct.Legend.TextLabels(n).LabelOrder
                                            Case 0
                                                s = BPStruct.Legend.GroupLabels(m).TxT.Text
                                                Dim CombString As String = BPStruct.Legend.TextLabels(n).CombiningText
                                                Dim TLabelString As String = BPStruct.Legend.TextLabels(n).TxT.Text
                                                TextStruct.Text = s + CombString + TLabelString
                                            Case 1
                                                Dim GLabelString As String = BPStruct.Legend.GroupLabels(m).TxT.Text
                                                Dim CombString As String = BPStruct.Legend.TextLabels(n).CombiningText
                                                Dim TLabelString As String = BPStruct.Legend.TextLabels(n).TxT.Text
                                                TextStruct.Text = TLabelString + CombString + GLabelString
                                            Case 2
                                                Dim GLabelString As String = BPStruct.Legend.GroupLabels(m).TxT.Text
                                                TextStruct.Text = GLabelString
                                            Case 3
                                                Dim TLabelString As String = BPStruct.Legend.TextLabels(n).TxT.Text
                                                TextStruct.Text = TLabelString
                                        End Select


                                        ' Each shown group takes its own EntryId, so a label with
                                        ' three shown groups uses three consecutive entries.
                                        BPStruct.Legend.EntryId += 1
                                        Select Case Stage

                                            Case 1

                                                BPStruct.Legend.NumEntries += 1

                                                ' The title is measured for every group entry, but
                                                ' only the first shown group passes the size on. The
                                                ' other groups record zero, so the title's room is
                                                ' counted once for the label.
                                                If BPStruct.Legend.TextLabels(n).CustomTitle = 1 Then
                                                    ChartRenderer2.MeasureTextLine(TitleStruct, BPStruct.Legend.TextLabels(n).TitleWidth, BPStruct.Legend.TextLabels(n).TitleHeight, g)
                                                Else
                                                    BPStruct.Legend.TextLabels(n).TitleWidth = 0
                                                    BPStruct.Legend.TextLabels(n).TitleHeight = 0
                                                End If


                                                If m = CountTitle Then
                                                    sngTitleHeight = BPStruct.Legend.TextLabels(n).TitleHeight
                                                    sngTitleWidth = BPStruct.Legend.TextLabels(n).TitleWidth
                                                Else
                                                    sngTitleHeight = 0
                                                    sngTitleWidth = 0
                                                End If

                                                ' TWidth and THeight are overwritten for each group.
                                                ' Passes 2 and 3 therefore read, for every group
                                                ' entry of this label, the size measured for the
                                                ' last shown group.
                                                ChartRenderer2.MeasureTextLine(TextStruct, BPStruct.Legend.TextLabels(n).TWidth, BPStruct.Legend.TextLabels(n).THeight, g)


                                                If BPStruct.Legend.TextLabels(n).THeight > BPStruct.Legend.MaxTHeight Then
                                                    BPStruct.Legend.MaxTHeight = BPStruct.Legend.TextLabels(n).THeight
                                                End If
                                                sngStringWidth = BPStruct.Legend.TextLabels(n).TWidth
                                                sngStringHeight = BPStruct.Legend.TextLabels(n).THeight


                                                ' The default line length here is label 1's Length.
                                                ' A custom length uses the label's own Length.
                                                If BPStruct.Legend.TextLabels(n).CustomLength = 0 Then
                                                    BPStruct.Legend.TextLabels(n).LineLength = BPStruct.Legend.TextLabels(1).Length
                                                Else
                                                    BPStruct.Legend.TextLabels(n).LineLength = BPStruct.Legend.TextLabels(n).Length
                                                End If

                                                ' The width is chosen in the same order as for a
                                                ' single entry, but the shared default comes from
                                                ' label 1's Width.
                                                BPStruct.Legend.TextLabels(n).LineWidth = ThisLine.Line.Group(0).Style.Width


                                                If BPStruct.Legend.TLabWidthSource = 1 Then
                                                    BPStruct.Legend.TextLabels(n).LineWidth = BPStruct.Legend.TextLabels(1).Width
                                                End If

                                                If BPStruct.Legend.TextLabels(n).CustomWidth = 1 Then
                                                    BPStruct.Legend.TextLabels(n).LineWidth = BPStruct.Legend.TextLabels(n).Width
                                                End If

                                            Case 2

                                                sngStringWidth = BPStruct.Legend.TextLabels(n).TWidth
                                                sngStringHeight = BPStruct.Legend.TextLabels(n).THeight

                                                'need title dims for first string
                                                If m = CountTitle Then
                                                    sngTitleHeight = BPStruct.Legend.TextLabels(n).TitleHeight
                                                    sngTitleWidth = BPStruct.Legend.TextLabels(n).TitleWidth
                                                Else
                                                    sngTitleHeight = 0
                                                    sngTitleWidth = 0
                                                End If


                                                ' Pass 2 writes the chosen width into group m's
                                                ' style.
                                                ThisLine.Line.Group(m).Style.Width = CInt(BPStruct.Legend.TextLabels(n).LineWidth)

                                            Case 3

                                                sngStringWidth = BPStruct.Legend.TextLabels(n).TWidth
                                                sngStringHeight = BPStruct.Legend.TextLabels(n).THeight

                                                'need title dims for first string
                                                If m = CountTitle Then
                                                    sngTitleHeight = BPStruct.Legend.TextLabels(n).TitleHeight
                                                    sngTitleWidth = BPStruct.Legend.TextLabels(n).TitleWidth
                                                Else
                                                    sngTitleHeight = 0
                                                    sngTitleWidth = 0
                                                End If

                                        End Select


                                        ' Uses the same height rule as a single entry, with the
                                        ' result kept in GroupEntryHeight.
                                        Dim MaxLineHeight As Single = 1.2

                                        Select Case BPStruct.Legend.VertSpacingType

                                            Case 0

                                                Select Case Stage

                                                    Case 1

                                                        GroupEntryHeight = SpecialFunctions.Add(sngStringHeight, BPStruct.Legend.TextLabels(n).LineWidth * MaxLineHeight)

                                                    Case 2, 3

                                                        GroupEntryHeight = SpecialFunctions.Add(BPStruct.Legend.MaxBoxHeight, BPStruct.Legend.TextLabels(n).LineWidth * MaxLineHeight)

                                                End Select


                                            Case 1

                                                GroupEntryHeight = SpecialFunctions.Add(sngStringHeight, BPStruct.Legend.TextLabels(n).LineWidth * MaxLineHeight)

                                        End Select

                                        ' Entry is allocated and grown here too, as for a label shown once.
                                        If BPStruct.Legend.Entry Is Nothing Then ReDim BPStruct.Legend.Entry(10)
                                        ' Grows the entry array the same way as above, whenever a
                                        ' group pushes EntryId past the last index.
                                        If BPStruct.Legend.Entry.Count - 1 < BPStruct.Legend.EntryId Then ReDim Preserve BPStruct.Legend.Entry(BPStruct.Legend.EntryId + 10)

                                        Select Case Stage

                                            Case 1

                                                ' The extra vertical space is stored only on the
                                                ' entry for the last shown group.
                                                If BPStruct.Legend.TextLabels(n).ShowVertSpace <> 0 Then
                                                    If m = CountEntries Then
                                                        BPStruct.Legend.Entry(BPStruct.Legend.EntryId).VerticalSpace = BPStruct.Legend.TextLabels(n).VerticalSpace
                                                    End If

                                                End If

                                            Case 2

                                                Dim LineLength As Single = BPStruct.Legend.TextLabels(n).LineLength

                                                ' Records the start position, title size (zero after
                                                ' the first group), text width and line length for
                                                ' this group entry.
                                                With BPStruct.Legend.Entry(BPStruct.Legend.EntryId)

                                                    .Height = BPStruct.Legend.VertPosition
                                                    .TitleHeight = sngTitleHeight
                                                    .TitleWidth = sngTitleWidth
                                                    .WidthText = sngStringWidth
                                                    .WidthSymbol = LineLength

                                                    If BPStruct.Legend.TextLabels(n).ShowVertSpace <> 0 Then
                                                        If m = CountEntries Then
                                                            .VerticalSpace = BPStruct.Legend.TextLabels(n).VerticalSpace
                                                        End If
                                                    End If

                                                End With

                                            Case 3

                                                ' LineLength is rounded to a whole number here and
                                                ' used directly as the segment length.
                                                Dim LineLength As Integer = CInt(BPStruct.Legend.TextLabels(n).LineLength)

                                                ' Both the group 0 and group m styles get the chosen
                                                ' width before drawing.
                                                ThisLine.Line.Group(0).Style.Width = CInt(BPStruct.Legend.TextLabels(n).LineWidth)
                                                ThisLine.Line.Group(m).Style.Width = CInt(BPStruct.Legend.TextLabels(n).LineWidth)

                                                Dim HeightSymbol As Single
                                                ' With Orientation 1, the entry's MaxHeight sets the
                                                ' symbol height. Otherwise this group entry's own
                                                ' height does.
                                                If BPStruct.Legend.Orientation = 1 Then
                                                    HeightSymbol = BPStruct.Legend.Entry(BPStruct.Legend.EntryId).MaxHeight
                                                Else
                                                    HeightSymbol = GroupEntryHeight
                                                End If

                                                Dim CentreY As Integer

                                                Dim LineStartX As Integer
                                                Dim LineEndY As Integer
                                                Dim LineEndX As Integer
                                                Dim TextStartX As Single
                                                Dim TextStartY As Integer


                                                ' Top of the entry is the same sum used for single
                                                ' entries.
                                                TextStartY = CInt(BPStruct.Legend.Top + BPStruct.Legend.MarginInside(2) _
                                                                  + BPStruct.Legend.THeightTitle + BPStruct.Legend.SpacingBefore + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).Vert)

                                                If BPStruct.Legend.TextLabels(n).CustomTitle = 1 Then

                                                    ' The title is drawn only with the first shown
                                                    ' group, and with Orientation 0 that group's line
                                                    ' and text move below it.
                                                    If m = CountTitle Then

                                                        Dim TitleEndX As Single
                                                        Dim TitleStartX As Single

                                                        TitleEndX = BPStruct.Legend.Entry(BPStruct.Legend.EntryId).WidthEntry
                                                        TitleStartX = BPStruct.Legend.Left + BPStruct.Legend.MarginInside(0) _
                                                                      + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).HortSymbol

                                                        PlotFormFactory.DrawTextLine(TitleStruct, TitleEndX, sngTitleHeight, CInt(TitleStartX), TextStartY, 1, g)

                                                        If BPStruct.Legend.Orientation = 0 Then TextStartY = CInt(TextStartY + sngTitleHeight)

                                                    End If

                                                End If


                                                ' With Orientation 1, every group entry is shifted
                                                ' down by the entry's MaxTitleHeight, including
                                                ' groups that draw no title.
                                                If BPStruct.Legend.Orientation = 1 Then
                                                    TextStartY = CInt(TextStartY + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).MaxTitleHeight)
                                                End If


                                                CentreY = CInt(TextStartY + HeightSymbol / 2)
                                                LineEndY = CentreY

                                                LineStartX = CInt(BPStruct.Legend.Left + BPStruct.Legend.MarginInside(0) _
                                                           + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).HortSymbol)
                                                ' Centres the segment in the slot. A slot of 36 and
                                                ' a line of 24 start 6 to the right of HortSymbol.
                                                LineStartX = CInt(LineStartX + (BPStruct.Legend.Entry(BPStruct.Legend.EntryId).SymbolSpace - LineLength) / 2)
                                                LineEndX = LineStartX + LineLength

                                                AxisHelper.DrawGroupedSegment(0, LineStartX, CentreY, LineEndX, LineEndY, ThisLine.Line, g)


                                                TextStartX = BPStruct.Legend.Left + BPStruct.Legend.MarginInside(0) _
                                                              + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).HortText

                                                ' Applies the same small rightward shift for text
                                                ' shorter than MaxTHeight.
                                                If sngStringHeight < BPStruct.Legend.MaxTHeight Then
                                                    Dim diffTHeights As Single

                                                    diffTHeights = Abs(BPStruct.Legend.MaxTHeight - sngStringHeight)
                                                    TextStartX = CSng(TextStartX + diffTHeights * 0.15)
                                                End If


                                                Dim TextStartYVar As Integer
                                                ' Centres the text against the symbol height, as for
                                                ' single entries.
                                                TextStartYVar = CInt(TextStartY + Abs(HeightSymbol - sngStringHeight) / 2)

                                                PlotFormFactory.DrawTextLine(TextStruct, sngStringWidth, GroupEntryHeight, CInt(TextStartX), TextStartYVar, 1, g)

                                        End Select

                                        ' VertPosition advances by this group's own height, or by
                                        ' MaxBoxHeight in passes 2 and 3 with type 0.
                                        Select Case BPStruct.Legend.VertSpacingType
                                            Case 0
                                                Select Case Stage
                                                    Case 1
                                                        BPStruct.Legend.VertPosition = CInt(BPStruct.Legend.VertPosition + GroupEntryHeight)
                                                    Case 2, 3
                                                        BPStruct.Legend.VertPosition = CInt(BPStruct.Legend.VertPosition + BPStruct.Legend.MaxBoxHeight)
                                                End Select
                                            Case 1
                                                BPStruct.Legend.VertPosition = CInt(BPStruct.Legend.VertPosition + GroupEntryHeight)
                                        End Select


                                        BPStruct.Legend.VertPosition += BPStruct.Legend.SpacingBefore + BPStruct.Legend.SpacingAfter

                                        ' The label's vertical space is added only after its last
                                        ' shown group, and only with Orientation 0.
                                        If BPStruct.Legend.Orientation = 0 Then
                                            If BPStruct.Legend.TextLabels(n).ShowVertSpace <> 0 And m = CountEntries Then
                                                BPStruct.Legend.VertPosition = BPStruct.Legend.VertPosition + BPStruct.Legend.TextLabels(n).VerticalSpace
                                            End If
                                        End If


                                        Select Case Stage
                                            Case 1

                                                If GroupEntryHeight > BPStruct.Legend.MaxBoxHeight Then BPStruct.Legend.MaxBoxHeight = GroupEntryHeight

                                            Case 2

                                                ' In pass 2, Height becomes the distance this group
                                                ' entry moved VertPosition.
                                                If GroupEntryHeight > BPStruct.Legend.MaxBoxHeight Then BPStruct.Legend.MaxBoxHeight = GroupEntryHeight
                                                BPStruct.Legend.Entry(BPStruct.Legend.EntryId).Height = BPStruct.Legend.VertPosition - BPStruct.Legend.Entry(BPStruct.Legend.EntryId).Height

                                            Case 3

                                        End Select

                                    End If

                                Next m

                            Case 1

                                i = 0

                                ' Line-plus-symbol entries: the same group loop, but each entry
                                ' also carries a symbol.
                                For m = 1 To BPStruct.PlotData.NumGroups

                                    If BPStruct.Legend.GroupLabels(m).Show <> 0 Then

                                        If Stage = 1 Then
                                            LegendLayout.AddLegendSection(i, BPStruct.Legend.TextLabels(n).NewColumn, BPStruct.Legend)
                                        End If

                                        ThisLine.Line.Grp = m

                                        Dim symbol As SymbolStructure

                                        ' symbol is reassigned from FormatSymbol for group m at
                                        ' the start of every group iteration. Any size or shape
                                        ' change made in pass 1 must therefore be applied again in
                                        ' later passes.
                                        symbol = AxisHelper.FormatSymbol(m, BPStruct.Box.Side(0).OutlierMildSymbols)

                                        ' Defaults in this branch come from label 0's text and
                                        ' layout. When TLabColorSource is 1, the colour follows
                                        ' the line format for group m.
                                        If BPStruct.Legend.TextLabels(n).CustomFont = 0 Then
                                            TextStruct = CType(BPStruct.Legend.TextLabels(0).TxT.Clone, TextLineStructure)
                                            Select Case BPStruct.Legend.TLabColorSource

                                                Case 0
                                                    TextStruct.Color = BPStruct.Legend.TextLabels(0).TxT.Color

                                                Case 1
                                                    objLine = AxisHelper.ResolveLineFormat(m, ThisLine.Line, BPStruct.Box.Side(0).OutlierMildSymbols)
                                                    TextStruct.Color = AxisScaling.GetFillArgb(objLine.Fill)
                                                    TextStruct.Transparency = objLine.Transparency
                                            End Select
                                        Else
                                            TextStruct = CType(BPStruct.Legend.TextLabels(n).TxT.Clone, TextLineStructure)
                                        End If

                                        If BPStruct.Legend.TextLabels(n).CustomLayout = 0 Then
                                            AxisScaling.CopyTextLineStyle(BPStruct.Legend.TextLabels(0).TxT, TextStruct)
                                        Else
                                            AxisScaling.CopyTextLineStyle(BPStruct.Legend.TextLabels(n).TxT, TextStruct)
                                        End If

                                        TextStruct.VertAlign(TextStruct.LayType) = 0

                                        ' Applies the same label ordering as the line-only branch.
                                        Select Case BPStruct.Legend.TextLabels(n).LabelOrder

                                            Case 0
                                                Dim GLabelString As String = BPStruct.Legend.GroupLabels(m).TxT.Text
                                                Dim CombString As String = BPStruct.Legend.TextLabels(n).CombiningText
                                                Dim TLabelString As String = BPStruct.Legend.TextLabels(n).TxT.Text
                                                TextStruct.Text = GLabelString + CombString + TLabelString
                                            Case 1
                                                Dim GLabelString As String = BPStruct.Legend.GroupLabels(m).TxT.Text
                                                Dim CombString As String = BPStruct.Legend.TextLabels(n).CombiningText
                                                Dim TLabelString As String = BPStruct.Legend.TextLabels(n).TxT.Text
                                                TextStruct.Text = TLabelString + CombString + GLabelString
                                            Case 2
                                                Dim GLabelString As String = BPStruct.Legend.GroupLabels(m).TxT.Text
                                                TextStruct.Text = GLabelString
                                            Case 3
                                                Dim TLabelString As String = BPStruct.Legend.TextLabels(n).TxT.Text
                                                TextStruct.Text = TLabelString
                                        End Select

                                        BPStruct.Legend.EntryId += 1
                                        Select Case Stage
                                            Case 1

                                                BPStruct.Legend.NumEntries += 1

                                                ' Measures and keeps the title only for the first
                                                ' shown group, as in the line-only branch.
                                                If BPStruct.Legend.TextLabels(n).CustomTitle = 1 Then
                                                    ChartRenderer2.MeasureTextLine(TitleStruct, BPStruct.Legend.TextLabels(n).TitleWidth, BPStruct.Legend.TextLabels(n).TitleHeight, g)
                                                Else
                                                    BPStruct.Legend.TextLabels(n).TitleWidth = 0
                                                    BPStruct.Legend.TextLabels(n).TitleHeight = 0
                                                End If

                                                If m = CountTitle Then
                                                    sngTitleHeight = BPStruct.Legend.TextLabels(n).TitleHeight
                                                    sngTitleWidth = BPStruct.Legend.TextLabels(n).TitleWidth
                                                Else
                                                    sngTitleHeight = 0
                                                    sngTitleWidth = 0
                                                End If

                                                ChartRenderer2.MeasureTextLine(TextStruct, BPStruct.Legend.TextLabels(n).TWidth, BPStruct.Legend.TextLabels(n).THeight, g)


                                                If BPStruct.Legend.TextLabels(n).THeight > BPStruct.Legend.MaxTHeight Then
                                                    BPStruct.Legend.MaxTHeight = BPStruct.Legend.TextLabels(n).THeight
                                                End If
                                                sngStringWidth = BPStruct.Legend.TextLabels(n).TWidth
                                                sngStringHeight = BPStruct.Legend.TextLabels(n).THeight


                                                ' Line length and width default to label 0's Length
                                                ' and Width unless the label sets its own.
                                                If BPStruct.Legend.TextLabels(n).CustomLength = 0 Then
                                                    BPStruct.Legend.TextLabels(n).LineLength = BPStruct.Legend.TextLabels(0).Length
                                                Else
                                                    BPStruct.Legend.TextLabels(n).LineLength = BPStruct.Legend.TextLabels(n).Length
                                                End If

                                                BPStruct.Legend.TextLabels(n).LineWidth = ThisLine.Line.Group(0).Style.Width
                                                If BPStruct.Legend.TLabWidthSource = 1 Then BPStruct.Legend.TextLabels(n).LineWidth = BPStruct.Legend.TextLabels(0).Width
                                                If BPStruct.Legend.TextLabels(n).CustomWidth = 1 Then BPStruct.Legend.TextLabels(n).LineWidth = BPStruct.Legend.TextLabels(n).Width


                                                ' Symbol sizes are percentages. Group label 0's
                                                ' SymbolSize scales every group, and a group with
                                                ' CustomSize also multiplies in its own SymbolSize.
                                                ' For example, 100 and 50 give factors of 1 and 0.5.
                                                Dim BaseSizeFactor As Single = CSng(BPStruct.Legend.GroupLabels(0).SymbolSize * 0.01)
                                                Dim intSizeFactor As Single

                                                If BPStruct.Legend.GroupLabels(m).CustomSize = 0 Then
                                                    intSizeFactor = 1
                                                Else
                                                    intSizeFactor = CSng(BPStruct.Legend.GroupLabels(m).SymbolSize * 0.01)
                                                End If

                                                ' Size derived from the text height. A height of 17
                                                ' with factors 1 and 0.5 gives 17 / 3.4 * 1 * 0.5 =
                                                ' 2.5.
                                                Dim mySymbolSize2 As Single = CSng(sngStringHeight / 3.4 * BaseSizeFactor * intSizeFactor)
                                                ' GLabSymDisplayType 0 keeps the symbol's shape:
                                                ' with GLabUseActualSymSize 0 its own radius is
                                                ' scaled, and with 1 it takes the text-based size.
                                                ' Types 1 and 2 set Shape.Value to -4 or -1 with no
                                                ' border. Type 1 is sized from the text, and type 2
                                                ' gets radius 0.
                                                Select Case BPStruct.Legend.GLabSymDisplayType

                                                    Case 0

                                                        Select Case BPStruct.Legend.GLabUseActualSymSize

                                                            Case 0

                                                                ' When PcntSize is positive, the percentage is
                                                                ' folded into Radius. For example, radius 4, factors
                                                                ' 1 and 1, and PcntSize 150 give 6.
                                                                If symbol.PcntSize > 0 Then
                                                                    symbol.Radius = CSng(symbol.Radius * BaseSizeFactor * intSizeFactor * symbol.PcntSize * 0.01)
                                                                Else
                                                                    symbol.Radius = GlobalSettings.UpdateTimeoutSeconds * BaseSizeFactor * intSizeFactor
                                                                End If
                                                                ' PcntSize is set to 100 once its percentage has
                                                                ' been folded into Radius.
                                                                symbol.PcntSize = 100

                                                            Case 1

                                                                symbol.Radius = mySymbolSize2
                                                                symbol.PcntSize = 100


                                                        End Select

                                                    Case 1

                                                        symbol.Shape.Value = -4
                                                        symbol.BorderWidth = 0
                                                        symbol.Radius = mySymbolSize2
                                                        symbol.PcntSize = 100

                                                    Case 2

                                                        symbol.Shape.Value = -1
                                                        symbol.BorderWidth = 0
                                                        symbol.Radius = 0
                                                        symbol.PcntSize = 100

                                                End Select

                                                ' The final radius is stored per group in
                                                ' SymRadiusTrend, because passes 2 and 3 start from
                                                ' a freshly assigned symbol.
                                                BPStruct.Legend.GroupLabels(m).SymRadiusTrend = symbol.Radius

                                            Case 2

                                                sngStringWidth = BPStruct.Legend.TextLabels(n).TWidth
                                                sngStringHeight = BPStruct.Legend.TextLabels(n).THeight

                                                'need title dims for first string
                                                If m = CountTitle Then
                                                    sngTitleHeight = BPStruct.Legend.TextLabels(n).TitleHeight
                                                    sngTitleWidth = BPStruct.Legend.TextLabels(n).TitleWidth
                                                Else
                                                    sngTitleHeight = 0
                                                    sngTitleWidth = 0
                                                End If

                                                ThisLine.Line.Group(m).Style.Width = CInt(BPStruct.Legend.TextLabels(n).LineWidth)

                                                ' Restores the radius chosen in pass 1 and keeps
                                                ' PcntSize at 100.
                                                symbol.Radius = BPStruct.Legend.GroupLabels(m).SymRadiusTrend
                                                symbol.PcntSize = 100

                                            Case 3

                                                sngStringWidth = BPStruct.Legend.TextLabels(n).TWidth
                                                sngStringHeight = BPStruct.Legend.TextLabels(n).THeight

                                                'need title dims for first string
                                                If m = CountTitle Then
                                                    sngTitleHeight = BPStruct.Legend.TextLabels(n).TitleHeight
                                                    sngTitleWidth = BPStruct.Legend.TextLabels(n).TitleWidth
                                                Else
                                                    sngTitleHeight = 0
                                                    sngTitleWidth = 0
                                                End If

                                                ' Restores the pass-1 radius before drawing.
                                                symbol.Radius = BPStruct.Legend.GroupLabels(m).SymRadiusTrend
                                                symbol.PcntSize = 100

                                                ' Shape and border are set again because symbol was
                                                ' reassigned above, and the pass-1 changes were made
                                                ' on the earlier value.
                                                Select Case BPStruct.Legend.GLabSymDisplayType
                                                    Case 1
                                                        symbol.Shape.Value = -4
                                                        symbol.BorderWidth = 0
                                                    Case 2
                                                        symbol.Shape.Value = -1
                                                End Select
                                        End Select

                                        Dim MaxLineHeight As Single = 1.2

                                        ' Two heights are built: SymbolEntryHeight from the text
                                        ' height (or MaxBoxHeight) and the line width, and
                                        ' SpacingHeight from the text height and 2.8 times the
                                        ' radius. For example, a radius of 2.5 contributes 7.
                                        Select Case BPStruct.Legend.VertSpacingType

                                            Case 0

                                                Select Case Stage

                                                    Case 1
                                                        SymbolEntryHeight = SpecialFunctions.Add(sngStringHeight, BPStruct.Legend.TextLabels(n).LineWidth * MaxLineHeight)
                                                        SpacingHeight = CSng(SpecialFunctions.Add(sngStringHeight, symbol.Radius * 2.8))

                                                    Case 2, 3
                                                        SymbolEntryHeight = SpecialFunctions.Add(BPStruct.Legend.MaxBoxHeight, BPStruct.Legend.TextLabels(n).LineWidth * MaxLineHeight)
                                                        SpacingHeight = CSng(SpecialFunctions.Add(sngStringHeight, symbol.Radius * 2.8))

                                                End Select


                                            Case 1

                                                SymbolEntryHeight = SpecialFunctions.Add(sngStringHeight, BPStruct.Legend.TextLabels(n).LineWidth * MaxLineHeight)
                                                SpacingHeight = CSng(SpecialFunctions.Add(sngStringHeight, symbol.Radius * 2.8))


                                        End Select


                                        ' Half of SpacingHeight is the symbol allowance that is
                                        ' combined with the line length to form the entry's symbol
                                        ' width.
                                        Dim diameter As Single = CSng(SpacingHeight * 0.5)

                                        ' Entry is allocated and grown here too, as for a label shown once.
                                        If BPStruct.Legend.Entry Is Nothing Then ReDim BPStruct.Legend.Entry(10)
                                        If BPStruct.Legend.Entry.Count - 1 < BPStruct.Legend.EntryId Then ReDim Preserve BPStruct.Legend.Entry(BPStruct.Legend.EntryId + 10)

                                        Select Case Stage

                                            Case 1

                                                Dim LineLength As Single = BPStruct.Legend.TextLabels(n).LineLength
                                                Dim HeightSymbol As Single = SpecialFunctions.Add(LineLength, diameter)

                                                ' The extra vertical space is recorded only on the
                                                ' last shown group's entry.
                                                If BPStruct.Legend.TextLabels(n).ShowVertSpace <> 0 Then
                                                    If m = CountEntries Then
                                                        BPStruct.Legend.Entry(BPStruct.Legend.EntryId).VerticalSpace = BPStruct.Legend.TextLabels(n).VerticalSpace
                                                    End If
                                                End If

                                            Case 2
                                                Dim LineLength As Single = BPStruct.Legend.TextLabels(n).LineLength
                                                Dim HeightSymbol As Single = SpecialFunctions.Add(LineLength, diameter)

                                                With BPStruct.Legend.Entry(BPStruct.Legend.EntryId)

                                                    .Height = BPStruct.Legend.VertPosition
                                                    .TitleHeight = sngTitleHeight
                                                    .TitleWidth = sngTitleWidth
                                                    .WidthText = sngStringWidth
                                                    ' WidthSymbol here is the line length combined with
                                                    ' the diameter allowance, not the line length alone.
                                                    .WidthSymbol = HeightSymbol
                                                    If BPStruct.Legend.TextLabels(n).ShowVertSpace <> 0 Then
                                                        If m = CountEntries Then
                                                            .VerticalSpace = BPStruct.Legend.TextLabels(n).VerticalSpace
                                                        End If
                                                    End If

                                                End With

                                            Case 3
                                                ' Both the group m and group 0 styles get the chosen
                                                ' width before the segment is drawn.
                                                ThisLine.Line.Group(m).Style.Width = CInt(BPStruct.Legend.TextLabels(n).LineWidth)
                                                ThisLine.Line.Group(0).Style.Width = CInt(BPStruct.Legend.TextLabels(n).LineWidth)
                                                Dim LineLength As Single = BPStruct.Legend.TextLabels(n).LineLength

                                                ' MaxEntryHeight combines both heights and is used
                                                ' only to place the text.
                                                Dim MaxEntryHeight As Single = SpecialFunctions.Add(SymbolEntryHeight, SpacingHeight)

                                                Dim MaxSymbolHeight As Single
                                                ' With Orientation 1, the entry's MaxHeight sets the
                                                ' symbol height. Otherwise SpacingHeight does.
                                                If BPStruct.Legend.Orientation = 1 Then
                                                    MaxSymbolHeight = BPStruct.Legend.Entry(BPStruct.Legend.EntryId).MaxHeight
                                                Else
                                                    MaxSymbolHeight = SpacingHeight
                                                End If

                                                Dim TitleStartY As Integer
                                                ' Top of the entry is the same sum as in the other
                                                ' branches, with the terms in a different order.
                                                TitleStartY = CInt(BPStruct.Legend.Top + BPStruct.Legend.MarginInside(2) + BPStruct.Legend.SpacingBefore _
                                                                  + BPStruct.Legend.THeightTitle + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).Vert)

                                                ' The title is drawn only for the first shown group
                                                ' of a label with a custom title.
                                                If BPStruct.Legend.TextLabels(n).CustomTitle = 1 AndAlso m = CountTitle Then

                                                    Dim TitleEndX As Single = BPStruct.Legend.Entry(BPStruct.Legend.EntryId).WidthEntry
                                                    Dim TitleStartX As Single = BPStruct.Legend.Left + BPStruct.Legend.MarginInside(0) + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).HortSymbol
                                                    PlotFormFactory.DrawTextLine(TitleStruct, TitleEndX, sngTitleHeight, CInt(TitleStartX), TitleStartY, 1, g)

                                                    If BPStruct.Legend.Orientation = 0 Then
                                                        TitleStartY = CInt(TitleStartY + sngTitleHeight)
                                                    End If

                                                End If


                                                ' With Orientation 1, the entry's MaxTitleHeight is
                                                ' added for every group.
                                                If BPStruct.Legend.Orientation = 1 Then
                                                    TitleStartY = CInt(TitleStartY + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).MaxTitleHeight)
                                                End If

                                                Dim MaxLineHeightVar As Integer

                                                ' Sets the line's offset below the top. Type 1 uses
                                                ' MaxSymbolHeight / 2.1, and type 0 uses
                                                ' SymbolEntryHeight combined with MaxSymbolHeight,
                                                ' divided by 2.1. For example, 21 gives 10. Any
                                                ' other type leaves the offset at 0.
                                                Select Case BPStruct.Legend.VertSpacingType
                                                    Case 1
                                                        MaxLineHeightVar = CInt(MaxSymbolHeight / 2.1)
                                                    Case 0
                                                        MaxLineHeightVar = CInt(SpecialFunctions.Add(SymbolEntryHeight, MaxSymbolHeight) / 2.1)
                                                End Select

                                                Dim CentreY As Integer = TitleStartY + MaxLineHeightVar
                                                Dim LineEndY As Integer = CentreY

                                                Dim LineStartX As Integer = CInt(BPStruct.Legend.Left + BPStruct.Legend.MarginInside(0) + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).HortSymbol)
                                                ' Centres the segment in the entry's symbol slot, as
                                                ' in the other branches.
                                                LineStartX = CInt(LineStartX + (BPStruct.Legend.Entry(BPStruct.Legend.EntryId).SymbolSpace - LineLength) / 2)
                                                Dim LineEndX As Integer = CInt(LineStartX + LineLength)

                                                AxisHelper.DrawGroupedSegment(0, LineStartX, CentreY, LineEndX, LineEndY, ThisLine.Line, g)

                                                Dim TextStartX As Single = BPStruct.Legend.Left + BPStruct.Legend.MarginInside(0) + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).HortText

                                                ' Applies the same rightward shift for text shorter
                                                ' than MaxTHeight.
                                                If sngStringHeight < BPStruct.Legend.MaxTHeight Then
                                                    Dim diffTHeights As Single = Abs(BPStruct.Legend.MaxTHeight - sngStringHeight)
                                                    TextStartX = CSng(TextStartX + diffTHeights * 0.15)
                                                End If


                                                ' The text top is centred against MaxSymbolHeight,
                                                ' then pushed down by half the amount MaxEntryHeight
                                                ' exceeds the text height. For example, top 100,
                                                ' symbol 21, text 12 and entry 40 give CInt(104.5) =
                                                ' 104 under banker's rounding, and then 118.
                                                Dim intLineTop As Integer = CInt(TitleStartY + Abs(MaxSymbolHeight - sngStringHeight) / 2)
                                                If sngStringHeight < MaxEntryHeight Then
                                                    Dim diffHeights As Single = Abs(MaxEntryHeight - sngStringHeight)
                                                    intLineTop = CInt(intLineTop + diffHeights * 0.5)
                                                End If
                                                ' The text box is as tall as SymbolEntryHeight,
                                                ' while its top comes from the combined entry
                                                ' height.
                                                PlotFormFactory.DrawTextLine(TextStruct, sngStringWidth, SymbolEntryHeight, CInt(TextStartX), intLineTop, 1, g)

                                                ' The symbol centre is the middle of the symbol slot
                                                ' at CentreY. Because the segment is centred in the
                                                ' same slot, the symbol sits on the segment's
                                                ' midpoint, up to rounding.
                                                Dim CentreXPt As Single = BPStruct.Legend.Left + BPStruct.Legend.MarginInside(0) + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).HortSymbol + BPStruct.Legend.Entry(BPStruct.Legend.EntryId).SymbolSpace / 2
                                                Dim CentreYPt As Single = CentreY

                                                AxisHelper.DrawSymbol(symbol, CentreXPt, CentreYPt, g)

                                        End Select

                                        ' VertPosition advances by the combined SymbolEntryHeight
                                        ' and SpacingHeight, or by MaxBoxHeight in passes 2 and 3
                                        ' with type 0.
                                        Select Case BPStruct.Legend.VertSpacingType
                                            Case 0
                                                Select Case Stage
                                                    Case 1
                                                        BPStruct.Legend.VertPosition = CInt(BPStruct.Legend.VertPosition + SpecialFunctions.Add(SymbolEntryHeight, SpacingHeight))
                                                    Case 2, 3
                                                        BPStruct.Legend.VertPosition = CInt(BPStruct.Legend.VertPosition + BPStruct.Legend.MaxBoxHeight)
                                                End Select
                                            Case 1
                                                BPStruct.Legend.VertPosition = CInt(BPStruct.Legend.VertPosition + SpecialFunctions.Add(SymbolEntryHeight, SpacingHeight))
                                        End Select


                                        BPStruct.Legend.VertPosition += BPStruct.Legend.SpacingBefore + BPStruct.Legend.SpacingAfter

                                        ' As in the other branches, vertical space follows only
                                        ' the last shown group, and only with Orientation 0.
                                        If BPStruct.Legend.Orientation = 0 Then
                                            If BPStruct.Legend.TextLabels(n).ShowVertSpace <> 0 And m = CountEntries Then
                                                BPStruct.Legend.VertPosition = BPStruct.Legend.VertPosition + BPStruct.Legend.TextLabels(n).VerticalSpace
                                            End If
                                        End If


                                        ' MaxBoxHeight takes the larger of the two heights
                                        ' separately, not their combination, so type 0 spacing can
                                        ' step by less than a symbol entry measured in pass 1.
                                        Select Case Stage
                                            Case 1
                                                If SymbolEntryHeight > BPStruct.Legend.MaxBoxHeight Then BPStruct.Legend.MaxBoxHeight = SymbolEntryHeight
                                                If SpacingHeight > BPStruct.Legend.MaxBoxHeight Then BPStruct.Legend.MaxBoxHeight = SpacingHeight

                                            Case 2

                                                If SymbolEntryHeight > BPStruct.Legend.MaxBoxHeight Then BPStruct.Legend.MaxBoxHeight = SymbolEntryHeight
                                                If SpacingHeight > BPStruct.Legend.MaxBoxHeight Then BPStruct.Legend.MaxBoxHeight = SpacingHeight
                                                ' In pass 2, Height becomes the distance this symbol
                                                ' entry moved VertPosition, spacing included.
                                                BPStruct.Legend.Entry(BPStruct.Legend.EntryId).Height = BPStruct.Legend.VertPosition - BPStruct.Legend.Entry(BPStruct.Legend.EntryId).Height

                                            Case 3

                                        End Select

                                    End If

                                Next m

                        End Select

                End Select

            End If

        Next n


    End Sub

End Module
End Namespace
