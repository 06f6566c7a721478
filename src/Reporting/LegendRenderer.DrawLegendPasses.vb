' Lays out and draws the legend entries for the box plot's connecting line types in three passes
' over the same labels. Pass 1 measures text, titles, line widths and symbol radii, counts entries
' and opens column sections. Pass 2 writes each entry's title, text and symbol widths and its
' height into plot.Legend.Entry. Pass 3 draws titles, line segments, texts and group symbols at
' positions read from those entry records. A label yields one entry, or one entry per shown group
' (optionally with a group symbol on the line), and the three passes share state through the label
' and group records and through plot.Legend (EntryId, VertPosition, MaxBoxHeight, MaxTHeight).
' Every pass must visit the same labels and groups in the same order, because EntryId is bumped
' identically in each pass and is the only link from an entry to its record.
Namespace Reporting
   Partial Module LegendRenderer
      ''' <summary>
      ''' pass picks the job: 1 measures, 2 records entry geometry and 3 draws; g serves text
      ''' measurement in pass 1 and drawing in pass 3. plot is passed ByRef because the routine
      ''' writes layout results back into plot.Legend and its label and group records. Label sizes
      ''' cached in pass 1 are read back in passes 2 and 3 without remeasuring, so pass 1 must run
      ''' first. Pass 3 also reads Vert, HortSymbol, HortText, SymbolSpace, WidthEntry, MaxHeight
      ''' and MaxTitleHeight from each entry record; this routine never writes them.
      ''' </summary>
      Public Sub DrawLegend2(ByVal pass As Integer, ByRef plot As ViolinPlotStructure, ByRef g As Graphics)

         Dim columnIndex As Integer
         Dim labelIndex As Integer
         Dim groupIndex As Integer
         Dim lineEntry As LegendStructures.LineType
         Dim lineFormat As LegendStructures.LineStructure
         Dim entryText As LegendStructures.TextLineStructure
         ' Holds the title of the current label. It is only replaced when the label has a custom
         ' title, so for other labels it keeps earlier content, but every later measure or draw of
         ' it checks CustomTitle again, so that stale content is never used.
         Dim titleText As LegendStructures.TextLineStructure
         Dim symbol As LegendStructures.SymbolStructure
         Dim textHeight As Single
         Dim textWidth As Single
         Dim titleHeight As Single
         Dim titleWidth As Single
         Dim boxHeight As Single
         Dim groupBoxHeight As Single
         Dim lineBoxHeight As Single
         Dim symbolBoxHeight As Single
         ' Vertical distance in pixels from the entry's top to the line and symbol centre in the
         ' symbol branch; it is derived from the box heights with a divisor of 2.1 rather than 2.
         Dim symbolOffset As Integer
         ' Allowance factor applied to the line width when sizing an entry box; it is reset to 1.2
         ' before each use, so a line width of 5 always adds 6 to the box height.
         Dim widthFactor As Single
         Dim lastEntry As Integer
         Dim symbolWidth As Single
         Dim symbolHeight As Single
         Dim segmentWidth As Integer
         Dim entryTop As Integer
         Dim titleBoxWidth As Single
         Dim titleLeft As Single
         Dim lineX1 As Integer
         Dim lineX2 As Integer
         Dim lineY1 As Integer
         Dim lineY2 As Integer
         Dim textLeft As Single
         Dim textTop As Integer
         Dim heightDiff As Single
         Dim firstGroup As Integer
         Dim lastGroup As Integer
         Dim groupText As String
         Dim joinText As String
         Dim labelText As String
         Dim legendScale As Single
         Dim groupScale As Single
         Dim scaledRadius As Single
         Dim halfSymbolBox As Single
         Dim lineLength As Single
         Dim symbolLength As Single
         Dim combinedHeight As Single
         Dim textShift As Single
         Dim symbolX As Single
         Dim symbolY As Single

         'initialize text line structures to erase text fields if existed
         entryText.AllocateArrays()
         titleText.AllocateArrays()

         ' Element 0 is never filled. Label k of the legend draws element k, so labels run from 1
         ' to 4 with one factor and from 1 to 8 otherwise, and NumTLab must stay within that bound
         ' for the lookup at the label test to succeed.
         Dim lineTypes(0) As LegendStructures.LineType
         If plot.NumFactors = 1 Then
            ' With one factor the slots are, in order, the between lines of side 0, the
            ' ConnectBetween50 line, the between lines of side 1 and the means line; the slot
            ' number is the label number that describes it, so reordering these assignments
            ' changes which line each text label draws.
            ReDim lineTypes(4)
            lineTypes(1) = CType(plot.Box.Side(0).ConnectBetween.Clone, LegendStructures.LineType)
            lineTypes(2) = CType(plot.Box.ConnectBetween50.Clone, LegendStructures.LineType)
            lineTypes(3) = CType(plot.Box.Side(1).ConnectBetween.Clone, LegendStructures.LineType)
            lineTypes(4) = CType(plot.Box.ConnectBetweenMeans.Clone, LegendStructures.LineType)
         Else
            ' With several factors slots 1 to 3 keep the between lines, slots 4 to 6 hold the
            ' matching within lines, and the means lines move to slots 7 (between) and 8 (within).
            ReDim lineTypes(8)
            lineTypes(1) = CType(plot.Box.Side(0).ConnectBetween.Clone, LegendStructures.LineType)
            lineTypes(2) = CType(plot.Box.ConnectBetween50.Clone, LegendStructures.LineType)
            lineTypes(3) = CType(plot.Box.Side(1).ConnectBetween.Clone, LegendStructures.LineType)
            lineTypes(4) = CType(plot.Box.Side(0).ConnectWithin.Clone, LegendStructures.LineType)
            lineTypes(5) = CType(plot.Box.ConnectWithin50.Clone, LegendStructures.LineType)
            lineTypes(6) = CType(plot.Box.Side(1).ConnectWithin.Clone, LegendStructures.LineType)
            lineTypes(7) = CType(plot.Box.ConnectBetweenMeans.Clone, LegendStructures.LineType)
            lineTypes(8) = CType(plot.Box.ConnectWithinMeans.Clone, LegendStructures.LineType)
         End If


         'first entry for Tlab
         '----------------------
         columnIndex = 0
         ' Labels are visited in index order in every pass. A label that is hidden or whose line
         ' type is inactive bumps EntryId in no pass, so the skipped set is the same each time and
         ' entry numbering stays aligned.
         For labelIndex = 1 To plot.Legend.NumTLab
            ' columnIndex starts from 0 for each label before any AddLegendSection call made for
            ' it.
            columnIndex = 0
            With plot.Legend.TextLabels(labelIndex)
               ' Both conditions use And, not AndAlso, so lineTypes(labelIndex) is read even for a
               ' hidden label. Active is tested on the line type, not on the label, so switching a
               ' line off in the plot also drops its legend text.
               If (.Show <> 0) And (lineTypes(labelIndex).Active <> 0) Then

                  ' lineEntry is the line that the entry draws; its Grp and group style widths are
                  ' set below before each draw.
                  lineEntry = CType(lineTypes(labelIndex).Clone, LegendStructures.LineType)

                  ' Title measurement and drawing both test CustomTitle again, so a label without
                  ' a custom title reserves no title space even if titleText still holds an
                  ' earlier label's title.
                  If .CustomTitle = 1 Then
                     titleText = CType(.Title.Clone, LegendStructures.TextLineStructure)
                  End If

                  ' ShowByGroups 0 gives one entry for the whole label; 1 gives one entry per
                  ' shown group; any other value adds no entry and leaves EntryId untouched.
                  Select Case .ShowByGroups
                     Case 0
                        'switch to next column if wanted
                        If pass = 1 Then
                           ' Column sections are only opened while measuring; passes 2 and 3 do
                           ' not call AddLegendSection, so a NewColumn change only takes effect
                           ' after pass 1 runs again.
                           LegendLayout.AddLegendSection(columnIndex, plot.Legend.TextLabels(labelIndex).NewColumn, plot.Legend)
                        End If

                        'text symbol
                        Select Case plot.Legend.TLabColorSource
                           ' Colour source 0 takes the colour of label 1's text; colour source 1
                           ' takes the fill colour and transparency of the line format resolved
                           ' for group 1 of this line against side 0's box fill.
                           Case 0
                              entryText.Color = plot.Legend.TextLabels(1).TxT.Color
                           Case 1
                              lineFormat = AxisHelper.GetLineFormat(1, lineEntry.Line, plot.Box.Side(0).BoxFill)
                              entryText.Color = AxisScaling.GetFillArgb(lineFormat.Fill)
                              entryText.Transparency = lineFormat.Transparency
                        End Select
                        ' Whichever branch runs, entryText is replaced by a clone, so with
                        ' CustomFont 0 the colour rule is applied again on the clone of label 1's
                        ' text; with a custom font the label's own text, colour included, is used
                        ' unchanged.
                        If .CustomFont = 0 Then
                           entryText = CType(plot.Legend.TextLabels(1).TxT.Clone, LegendStructures.TextLineStructure)
                           Select Case plot.Legend.TLabColorSource
                              Case 0
                                 entryText.Color = plot.Legend.TextLabels(1).TxT.Color
                              Case 1
                                 lineFormat = AxisHelper.GetLineFormat(1, lineEntry.Line, plot.Box.Side(0).BoxFill)
                                 entryText.Color = AxisScaling.GetFillArgb(lineFormat.Fill)
                                 entryText.Transparency = lineFormat.Transparency
                           End Select
                        Else
                           entryText = CType(.TxT.Clone, LegendStructures.TextLineStructure)
                        End If
                        ' Layout style is chosen independently of the font: CustomLayout 0 copies
                        ' label 1's layout onto entryText, otherwise the label's own layout is
                        ' copied.
                        If .CustomLayout = 0 Then
                           AxisScaling.CopyTextLineStyle(plot.Legend.TextLabels(1).TxT, entryText)
                        Else
                           AxisScaling.CopyTextLineStyle(.TxT, entryText)
                        End If
                        ' Vertical alignment for the active layout type is forced to 0 on every
                        ' entry, whatever the copied style held, so the text is placed only by the
                        ' textTop computed in pass 3.
                        entryText.VertAlign(entryText.LayType) = 0
                        ' Only the style may come from label 1; the displayed text is always this
                        ' label's own.
                        entryText.Text = plot.Legend.TextLabels(labelIndex).TxT.Text
                        ' EntryId is bumped before the pass switch, so each pass gives this entry
                        ' the same index and reads or writes the same Entry record.
                        plot.Legend.EntryId += 1
                        Select Case pass
                           ' Pass 1 measures and stores its results on the label record
                           ' (TitleWidth and TitleHeight, TWidth and THeight, LineLength,
                           ' LineWidth); passes 2 and 3 copy these back into the locals instead of
                           ' measuring again.
                           Case 1
                              plot.Legend.NumEntries += 1
                              If .CustomTitle = 1 Then
                                 ChartRenderer2.MeasureTextLine(titleText, .TitleWidth, .TitleHeight, g)
                              Else
                                 ' Zero title sizes mean no title space is reserved for this entry
                                 ' when widths and heights are laid out.
                                 .TitleWidth = 0
                                 .TitleHeight = 0
                              End If
                              titleHeight = .TitleHeight
                              titleWidth = .TitleWidth
                              ChartRenderer2.MeasureTextLine(entryText, .TWidth, .THeight, g)
                              ' MaxTHeight tracks the tallest entry text over all entries measured
                              ' so far; pass 3 uses it to nudge shorter texts to the right.
                              If .THeight > plot.Legend.MaxTHeight Then
                                 plot.Legend.MaxTHeight = .THeight
                              End If
                              textWidth = .TWidth
                              textHeight = .THeight
                              ' Line length comes from label 0's length unless the label sets its
                              ' own with CustomLength.
                              If plot.Legend.TextLabels(labelIndex).CustomLength = 0 Then
                                 .LineLength = plot.Legend.TextLabels(0).Length
                              Else
                                 .LineLength = plot.Legend.TextLabels(labelIndex).Length
                              End If
                              ' Line width precedence, lowest to highest: the line's group 0 style
                              ' width, then label 0's width when TLabWidthSource is 1, then the
                              ' label's own width when CustomWidth is 1. For example style width
                              ' 2, legend width 3 and custom width 5 end as 5.
                              .LineWidth = lineEntry.Line.Group(0).Style.Width
                              If plot.Legend.TLabWidthSource = 1 Then
                                 .LineWidth = plot.Legend.TextLabels(0).Width
                              End If
                              If plot.Legend.TextLabels(labelIndex).CustomWidth = 1 Then
                                 .LineWidth = plot.Legend.TextLabels(labelIndex).Width
                              End If
                              ' The ungrouped entry always draws with Grp 0, in pass 1 as in pass
                              ' 3.
                              lineEntry.Line.Grp = 0
                           Case 2
                              textWidth = .TWidth
                              textHeight = .THeight
                              titleHeight = .TitleHeight
                              titleWidth = .TitleWidth
                              ' The cached width is written into the group 0 style as an integer;
                              ' CInt rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4.
                              lineEntry.Line.Group(0).Style.Width = CInt(.LineWidth)
                           Case 3
                              textWidth = .TWidth
                              textHeight = .THeight
                              titleHeight = .TitleHeight
                              titleWidth = .TitleWidth
                              lineEntry.Line.Grp = 0
                        End Select

                        'STEP 2:
                        widthFactor = 1.2F
                        ' Spacing type 0 gives every entry the same height: pass 1 sizes each box
                        ' from its own text to find the largest, and passes 2 and 3 build every
                        ' box from MaxBoxHeight. Type 1 sizes each box from its own text height in
                        ' all passes. Both add 1.2 times the line width, so with MaxBoxHeight 20
                        ' and width 5 the box in pass 3 is built from 20 and 6.
                        Select Case plot.Legend.VertSpacingType
                           Case 0
                              Select Case pass
                                 Case 1
                                    boxHeight = SpecialFunctions.Add(textHeight, .LineWidth * widthFactor)
                                 Case 2, 3
                                    boxHeight = SpecialFunctions.Add(plot.Legend.MaxBoxHeight, .LineWidth * widthFactor)
                              End Select
                           Case 1
                              boxHeight = SpecialFunctions.Add(textHeight, .LineWidth * widthFactor)
                        End Select

                        'STEP 3: is it needed to redimension Legend Entry Structure
                        If plot.Legend.Entry Is Nothing Then
                           ' The first allocation gives indices 0 to 10.
                           ReDim plot.Legend.Entry(10) 'first initialization
                        End If
                        lastEntry = plot.Legend.Entry.Count - 1
                        ' When EntryId passes the last index the array grows to EntryId + 10 with
                        ' its records kept; for example EntryId 11 with upper bound 10 grows the
                        ' array to upper bound 21, so most entries need no reallocation.
                        If lastEntry < plot.Legend.EntryId Then 'yes redim
                           ReDim Preserve plot.Legend.Entry(plot.Legend.EntryId + 10)
                        End If

                        Select Case pass
                           Case 1
                              ' With ShowVertSpace on, the label's extra vertical space is stored
                              ' on the entry already in pass 1, so the layout step between passes
                              ' can account for it.
                              If (plot.Legend.TextLabels(labelIndex).ShowVertSpace <> 0) Then
                                 plot.Legend.Entry(plot.Legend.EntryId).VerticalSpace = plot.Legend.TextLabels(labelIndex).VerticalSpace
                              End If
                           Case 2
                              ' In pass 2 Height temporarily holds the VertPosition at the start
                              ' of the entry; once the position has been advanced it is replaced
                              ' by the difference, giving the height the entry consumed.
                              ' WidthSymbol receives the bare line length here.
                              symbolWidth = .LineLength
                              With plot.Legend.Entry(plot.Legend.EntryId)
                                 .Height = plot.Legend.VertPosition
                                 .TitleHeight = titleHeight
                                 .TitleWidth = titleWidth
                                 .WidthText = textWidth
                                 .WidthSymbol = symbolWidth
                                 If (plot.Legend.TextLabels(labelIndex).ShowVertSpace <> 0) Then
                                    .VerticalSpace = plot.Legend.TextLabels(labelIndex).VerticalSpace
                                 End If
                              End With

                           Case 3
                              ' The cached width is written into group 0's style again because
                              ' lineEntry is reassigned for every label in every pass.
                              lineEntry.Line.Group(0).Style.Width = CInt(.LineWidth)

                              ' Orientation 1 centres the line on the entry's MaxHeight so entries
                              ' side by side share a centre line; otherwise the entry's own box
                              ' height is used.
                              If plot.Legend.Orientation = 1 Then
                                 symbolHeight = plot.Legend.Entry(plot.Legend.EntryId).MaxHeight
                              Else
                                 symbolHeight = boxHeight
                              End If

                              segmentWidth = CInt(plot.Legend.Entry(plot.Legend.EntryId).WidthSymbol) 'symbol width has already been set in corresponding *_entry routine
                              'y
                              entryTop = CInt(CSng(plot.Legend.Top + plot.Legend.MarginInside(2)) + plot.Legend.THeightTitle + plot.Legend.SpacingBefore + _
                                               plot.Legend.Entry(plot.Legend.EntryId).Vert)

                              'do we have title ?
                              If plot.Legend.TextLabels(labelIndex).CustomTitle = 1 Then
                                 ' The title spans WidthEntry, the full entry width, starting at
                                 ' the entry's HortSymbol offset inside the legend's left margin,
                                 ' so it sits above symbol and text together.
                                 titleBoxWidth = plot.Legend.Entry(plot.Legend.EntryId).WidthEntry
                                 'use the combined width for the title
                                 'x
                                 titleLeft = CSng(plot.Legend.Left + plot.Legend.MarginInside(0)) + plot.Legend.Entry(plot.Legend.EntryId).HortSymbol
                                 PlotFormFactory.DrawTextLine(titleText, titleBoxWidth, titleHeight, CInt(titleLeft), entryTop, 1, g)
                                 ' With orientation 0 the entry's line and text move down below
                                 ' its own title; orientation 1 is handled next with
                                 ' MaxTitleHeight, so every entry in a row starts at the same
                                 ' height whether or not it has a title.
                                 If plot.Legend.Orientation = 0 Then
                                    entryTop = CInt(entryTop + titleHeight)
                                 End If
                              End If
                              If plot.Legend.Orientation = 1 Then
                                 entryTop = CInt(entryTop + plot.Legend.Entry(plot.Legend.EntryId).MaxTitleHeight)
                              End If
                              ' The segment is drawn horizontally through the middle of the symbol
                              ' height; for entryTop 100 and symbolHeight 24 both y values are
                              ' 112.
                              lineY1 = CInt(entryTop + symbolHeight / 2)
                              lineY2 = lineY1

                              'set symbol position
                              lineX1 = CInt(CSng(plot.Legend.Left + plot.Legend.MarginInside(0)) + plot.Legend.Entry(plot.Legend.EntryId).HortSymbol)
                              ' The segment is centred in the entry's SymbolSpace: with
                              ' SymbolSpace 60 and a segment width of 40 it starts 10 pixels in
                              ' and ends 50 pixels in. A segment wider than SymbolSpace starts to
                              ' the left of HortSymbol.
                              lineX1 = CInt(lineX1 + (plot.Legend.Entry(plot.Legend.EntryId).SymbolSpace - segmentWidth) / 2)
                              lineX2 = lineX1 + segmentWidth

                              ' The segment is drawn with whatever group lineEntry.Line.Grp
                              ' selects, which for this ungrouped entry is 0.
                              AxisHelper.DrawGroupedSegment(0, lineX1, lineY1, lineX2, lineY2, lineEntry.Line, g)

                              'set text position
                              textLeft = CSng(plot.Legend.Left + plot.Legend.MarginInside(0)) + plot.Legend.Entry(plot.Legend.EntryId).HortText

                              'now correct left side according to chosen text line height, in order to avoid ugly displays
                              'if difference in pixel is big enough
                              If (textHeight < plot.Legend.MaxTHeight) Then
                                 ' Shorter texts are moved right by 0.15 of the height difference:
                                 ' with MaxTHeight 20 and textHeight 14 the shift is 0.9, which
                                 ' CInt at the draw call rounds to 1 pixel.
                                 heightDiff = System.Math.Abs(plot.Legend.MaxTHeight - textHeight)
                                 'scale with average character width
                                 textLeft = CSng(textLeft + heightDiff * 0.15)
                              End If

                              ' The text is centred vertically on the symbol height: symbolHeight
                              ' 30 and textHeight 14 put it 8 pixels below entryTop. Abs keeps the
                              ' shift positive when the text is taller than the symbol.
                              textTop = CInt(entryTop + System.Math.Abs(symbolHeight - textHeight) / 2)

                              ' The text box is as wide as the measured text and as tall as the
                              ' entry box, starting at the shifted left edge.
                              PlotFormFactory.DrawTextLine(entryText, textWidth, boxHeight, CInt(textLeft), textTop, 1, g)

                        End Select

                        'STEP 4: adjust LegendVerticalPosition to the actual symbol height/box height
                        Select Case plot.Legend.VertSpacingType
                           ' Spacing type 0 advances by the entry's own box in pass 1 and by
                           ' MaxBoxHeight in passes 2 and 3, so drawn rows are evenly spaced; type
                           ' 1 always advances by the entry's own box height.
                           Case 0
                              Select Case pass
                                 Case 1
                                    plot.Legend.VertPosition = CInt(plot.Legend.VertPosition + boxHeight)
                                 Case 2, 3
                                    plot.Legend.VertPosition = CInt(plot.Legend.VertPosition + plot.Legend.MaxBoxHeight)
                              End Select
                           Case 1
                              plot.Legend.VertPosition = CInt(plot.Legend.VertPosition + boxHeight)
                        End Select

                        'add also skip symbols space and then spacing before and after + Vertspace
                        plot.Legend.VertPosition += plot.Legend.SpacingBefore + plot.Legend.SpacingAfter 'add skip of the complete entry
                        'add vertical space between lines if necessary
                        '-------------------------------------
                        If (plot.Legend.Orientation = 0) AndAlso (plot.Legend.TextLabels(labelIndex).ShowVertSpace <> 0) Then
                           plot.Legend.VertPosition += plot.Legend.TextLabels(labelIndex).VerticalSpace
                        End If
                        'adjust legend max box height within the entry for column splitting
                        '--------------------------------------
                        Select Case pass
                           ' Passes 1 and 2 both raise MaxBoxHeight to the largest box height
                           ' seen; pass 3 leaves it unchanged.
                           Case 1
                              If boxHeight > plot.Legend.MaxBoxHeight Then
                                 plot.Legend.MaxBoxHeight = boxHeight
                              End If
                           Case 2
                              If boxHeight > plot.Legend.MaxBoxHeight Then
                                 plot.Legend.MaxBoxHeight = boxHeight
                              End If

                              ' Height becomes the space the entry used: starting at 100 with a
                              ' box of 24, spacing before and after of 3 each and vertical space
                              ' 5, VertPosition ends at 135 and Height is 35.
                              plot.Legend.Entry(plot.Legend.EntryId).Height = plot.Legend.VertPosition - plot.Legend.Entry(plot.Legend.EntryId).Height
                        End Select

                     Case 1
                        ' lastGroup is the highest shown group and firstGroup the lowest; both
                        ' stay 0 when no group is shown, and then the group loops below add no
                        ' entries.
                        lastGroup = 0
                        For groupIndex = 1 To plot.PD.NumGroups
                           If plot.Legend.GroupLabels(groupIndex).Show <> 0 Then
                              lastGroup = groupIndex
                           End If
                        Next
                        firstGroup = 0
                        For groupIndex = 1 To plot.PD.NumGroups
                           If plot.Legend.GroupLabels(groupIndex).Show <> 0 Then
                              firstGroup = groupIndex
                              Exit For
                           End If
                        Next

                        ' ShowSymbols 0 draws only the line per group; 1 adds the group's symbol
                        ' on the line and sizes the entry for it; other values add no entry.
                        Select Case plot.Legend.TextLabels(labelIndex).ShowSymbols
                           Case 0
                              'first entry for tlab without symbols for each glab
                              '-----------------------------------
                              columnIndex = 0
                              ' Each shown group gives its own entry, so a label with three shown
                              ' groups uses three consecutive EntryId values in every pass.
                              For groupIndex = 1 To plot.PD.NumGroups
                                 If plot.Legend.GroupLabels(groupIndex).Show <> 0 Then
                                    'switch to next column if wanted
                                    If pass = 1 Then
                                       LegendLayout.AddLegendSection(columnIndex, plot.Legend.TextLabels(labelIndex).NewColumn, plot.Legend)
                                    End If
                                    ' Setting Grp to the group makes the segment drawn in pass 3
                                    ' use that group's line style.
                                    lineEntry.Line.Grp = groupIndex

                                    'text symbol
                                    If .CustomFont = 0 Then
                                       ' In this branch the font template, line length and legend
                                       ' width all come from label 1, while the ungrouped and
                                       ' symbol branches take length and width from label 0.
                                       entryText = CType(plot.Legend.TextLabels(1).TxT.Clone, LegendStructures.TextLineStructure)
                                       Select Case plot.Legend.TLabColorSource
                                          Case 0
                                             entryText.Color = plot.Legend.TextLabels(1).TxT.Color
                                          Case 1
                                             entryText.Color = AxisScaling.GetFillArgb(lineFormat.Fill)
                                             entryText.Transparency = lineFormat.Transparency
                                       End Select
                                    Else 'use style from each tlab entry
                                       entryText = CType(.TxT.Clone, LegendStructures.TextLineStructure)
                                    End If

                                    If .CustomLayout = 0 Then
                                       AxisScaling.CopyTextLineStyle(plot.Legend.TextLabels(1).TxT, entryText)
                                    Else
                                       AxisScaling.CopyTextLineStyle(.TxT, entryText)
                                    End If
                                    entryText.VertAlign(entryText.LayType) = 0
                                    ' LabelOrder 0 builds group text, joining text, label text, so
                                    ' group "A", joiner " - " and label "Mean" give "A - Mean"; 1
                                    ' reverses that to "Mean - A"; 2 shows only the group text; 3
                                    ' only the label text. Any other value keeps the text of the
                                    ' cloned template.
                                    Select Case plot.Legend.TextLabels(labelIndex).LabelOrder
                                       Case 0 'group order first
                                          groupText = plot.Legend.GroupLabels(groupIndex).TxT.Text
                                          joinText = plot.Legend.TextLabels(labelIndex).CombiningText
                                          labelText = plot.Legend.TextLabels(labelIndex).TxT.Text
                                          entryText.Text = groupText & joinText & labelText
                                       Case 1 'group order last
                                          groupText = plot.Legend.GroupLabels(groupIndex).TxT.Text
                                          joinText = plot.Legend.TextLabels(labelIndex).CombiningText
                                          labelText = plot.Legend.TextLabels(labelIndex).TxT.Text
                                          entryText.Text = labelText & joinText & groupText
                                       Case 2
                                          groupText = plot.Legend.GroupLabels(groupIndex).TxT.Text
                                          entryText.Text = groupText
                                       Case 3
                                          labelText = plot.Legend.TextLabels(labelIndex).TxT.Text
                                          entryText.Text = labelText
                                    End Select
                                    ' One EntryId per shown group, bumped before the pass switch
                                    ' so all passes agree.
                                    plot.Legend.EntryId += 1
                                    Select Case pass
                                       Case 1
                                          plot.Legend.NumEntries += 1
                                          If .CustomTitle = 1 Then
                                             ChartRenderer2.MeasureTextLine(titleText, .TitleWidth, .TitleHeight, g)
                                          Else
                                             .TitleWidth = 0
                                             .TitleHeight = 0
                                          End If

                                          ' Only the first shown group carries the title's size,
                                          ' so the title space is reserved once for the whole run
                                          ' of group entries of this label.
                                          If groupIndex = firstGroup Then
                                             titleHeight = .TitleHeight
                                             titleWidth = .TitleWidth
                                          Else
                                             titleHeight = 0
                                             titleWidth = 0
                                          End If

                                          ChartRenderer2.MeasureTextLine(entryText, .TWidth, .THeight, g)
                                          If .THeight > plot.Legend.MaxTHeight Then
                                             plot.Legend.MaxTHeight = .THeight
                                          End If
                                          textWidth = .TWidth
                                          textHeight = .THeight
                                          If plot.Legend.TextLabels(labelIndex).CustomLength = 0 Then
                                             ' The label's own length overrides the default only
                                             ' when CustomLength is set.
                                             .LineLength = plot.Legend.TextLabels(1).Length
                                          Else
                                             .LineLength = plot.Legend.TextLabels(labelIndex).Length
                                          End If
                                          .LineWidth = lineEntry.Line.Group(0).Style.Width
                                          If plot.Legend.TLabWidthSource = 1 Then
                                             .LineWidth = plot.Legend.TextLabels(1).Width
                                          End If
                                          If plot.Legend.TextLabels(labelIndex).CustomWidth = 1 Then
                                             .LineWidth = plot.Legend.TextLabels(labelIndex).Width
                                          End If
                                       Case 2
                                          textWidth = .TWidth
                                          textHeight = .THeight
                                          If groupIndex = firstGroup Then
                                             titleHeight = .TitleHeight
                                             titleWidth = .TitleWidth
                                          Else
                                             titleHeight = 0
                                             titleWidth = 0
                                          End If
                                          ' Pass 2 writes the width on this group's style, the one
                                          ' the segment will use.
                                          lineEntry.Line.Group(groupIndex).Style.Width = CInt(.LineWidth)
                                       Case 3
                                          textWidth = .TWidth
                                          textHeight = .THeight
                                          If groupIndex = firstGroup Then
                                             titleHeight = .TitleHeight
                                             titleWidth = .TitleWidth
                                          Else
                                             titleHeight = 0
                                             titleWidth = 0
                                          End If

                                    End Select

                                    '-------------------------------
                                    widthFactor = 1.2F
                                    ' Same box-height rule as for an ungrouped label, computed per
                                    ' group entry.
                                    Select Case plot.Legend.VertSpacingType
                                       Case 0
                                          Select Case pass
                                             Case 1
                                                groupBoxHeight = SpecialFunctions.Add(textHeight, .LineWidth * widthFactor) 'later new linewidth style different from linewidth in table
                                             Case 2, 3
                                                groupBoxHeight = SpecialFunctions.Add(plot.Legend.MaxBoxHeight, .LineWidth * widthFactor) 'later new linewidth style different from linewidth in table
                                          End Select
                                       Case 1
                                          groupBoxHeight = SpecialFunctions.Add(textHeight, .LineWidth * widthFactor) 'later new linewidth style different from linewidth in table
                                    End Select

                                    'is it needed to redimension Legend Entry Structure (as for a label shown once)
                                    If plot.Legend.Entry Is Nothing Then ReDim plot.Legend.Entry(10)
                                    ' Same growth rule as above: the entry array grows in steps of
                                    ' ten past the current EntryId.
                                    If plot.Legend.Entry.Count - 1 < plot.Legend.EntryId Then ReDim Preserve plot.Legend.Entry(plot.Legend.EntryId + 10)

                                    Select Case pass
                                       Case 1
                                          If (plot.Legend.TextLabels(labelIndex).ShowVertSpace <> 0) Then
                                             'vertspace only once
                                             If groupIndex = lastGroup Then
                                                ' The vertical space is stored only on the last
                                                ' shown group's entry, so the whole run of groups
                                                ' for this label is followed by a single gap.
                                                plot.Legend.Entry(plot.Legend.EntryId).VerticalSpace = plot.Legend.TextLabels(labelIndex).VerticalSpace
                                             End If
                                          End If

                                       Case 2
                                          ' As for an ungrouped entry, Height first holds the
                                          ' start position and WidthSymbol the bare line length.
                                          symbolWidth = .LineLength
                                          With plot.Legend.Entry(plot.Legend.EntryId)
                                             .Height = plot.Legend.VertPosition
                                             .TitleHeight = titleHeight
                                             .TitleWidth = titleWidth
                                             .WidthText = textWidth
                                             .WidthSymbol = symbolWidth
                                             If (plot.Legend.TextLabels(labelIndex).ShowVertSpace <> 0) Then
                                                'vertspace only once
                                                If groupIndex = lastGroup Then
                                                   .VerticalSpace = plot.Legend.TextLabels(labelIndex).VerticalSpace
                                                End If
                                             End If
                                          End With

                                       Case 3
                                          ' Pass 3 takes the segment width straight from
                                          ' LineLength and writes the rounded line width on group
                                          ' 0 and on this group's style.
                                          segmentWidth = CInt(.LineLength)
                                          lineEntry.Line.Group(0).Style.Width = CInt(.LineWidth)
                                          lineEntry.Line.Group(groupIndex).Style.Width = CInt(.LineWidth)

                                          ' Orientation 1 uses the row's MaxHeight, otherwise the
                                          ' group entry's own box height.
                                          If plot.Legend.Orientation = 1 Then
                                             symbolHeight = plot.Legend.Entry(plot.Legend.EntryId).MaxHeight
                                          Else
                                             symbolHeight = groupBoxHeight
                                          End If

                                          'y
                                          entryTop = CInt(CSng(plot.Legend.Top + plot.Legend.MarginInside(2)) + plot.Legend.THeightTitle + plot.Legend.SpacingBefore + _
                                                           plot.Legend.Entry(plot.Legend.EntryId).Vert)

                                          'do we have title ?
                                          If (plot.Legend.TextLabels(labelIndex).CustomTitle = 1) AndAlso (groupIndex = firstGroup) Then
                                             ' The title is drawn only with the first shown
                                             ' group's entry, spanning that entry's full width.
                                             titleBoxWidth = plot.Legend.Entry(plot.Legend.EntryId).WidthEntry
                                             'use the combined width for the title
                                             'x
                                             titleLeft = CSng(plot.Legend.Left + plot.Legend.MarginInside(0)) + plot.Legend.Entry(plot.Legend.EntryId).HortSymbol
                                             PlotFormFactory.DrawTextLine(titleText, titleBoxWidth, titleHeight, CInt(titleLeft), entryTop, 1, g)
                                             If plot.Legend.Orientation = 0 Then
                                                entryTop = CInt(entryTop + titleHeight)
                                             End If
                                          End If
                                          If plot.Legend.Orientation = 1 Then
                                             entryTop = CInt(entryTop + plot.Legend.Entry(plot.Legend.EntryId).MaxTitleHeight)
                                          End If
                                          ' As above, the segment runs through the middle of the
                                          ' symbol height.
                                          lineY1 = CInt(entryTop + symbolHeight / 2)
                                          lineY2 = lineY1

                                          'set symbol position
                                          lineX1 = CInt(CSng(plot.Legend.Left + plot.Legend.MarginInside(0)) + plot.Legend.Entry(plot.Legend.EntryId).HortSymbol)
                                          ' The segment is centred in SymbolSpace exactly as for
                                          ' an ungrouped label.
                                          lineX1 = CInt(lineX1 + (plot.Legend.Entry(plot.Legend.EntryId).SymbolSpace - segmentWidth) / 2)
                                          lineX2 = lineX1 + segmentWidth

                                          AxisHelper.DrawGroupedSegment(0, lineX1, lineY1, lineX2, lineY2, lineEntry.Line, g)

                                          'set text position
                                          textLeft = CSng(plot.Legend.Left + plot.Legend.MarginInside(0)) + plot.Legend.Entry(plot.Legend.EntryId).HortText

                                          'now correct left side according to chosen text line height, in order to avoid ugly displays
                                          'if difference in pixel is big enough
                                          If (textHeight < plot.Legend.MaxTHeight) Then
                                             heightDiff = System.Math.Abs(plot.Legend.MaxTHeight - textHeight)
                                             'scale with average character width
                                             textLeft = CSng(textLeft + heightDiff * 0.15)
                                          End If

                                          ' Centres the text on the symbol height, as for an
                                          ' ungrouped label.
                                          textTop = CInt(entryTop + System.Math.Abs(symbolHeight - textHeight) / 2)

                                          ' The text box takes the group entry's box height.
                                          PlotFormFactory.DrawTextLine(entryText, textWidth, groupBoxHeight, CInt(textLeft), textTop, 1, g)

                                    End Select

                                    'STEP 4: adjust LegendVerticalPosition to the actual symbol height/box height
                                    Select Case plot.Legend.VertSpacingType
                                       Case 0
                                          Select Case pass
                                             Case 1
                                                plot.Legend.VertPosition = CInt(plot.Legend.VertPosition + groupBoxHeight)
                                             Case 2, 3
                                                plot.Legend.VertPosition = CInt(plot.Legend.VertPosition + plot.Legend.MaxBoxHeight)
                                          End Select
                                       Case 1
                                          plot.Legend.VertPosition = CInt(plot.Legend.VertPosition + groupBoxHeight)
                                    End Select

                                    'add also skipping margin inside and before space
                                    plot.Legend.VertPosition = plot.Legend.VertPosition + (plot.Legend.SpacingBefore + plot.Legend.SpacingAfter) 'add skip of the complete entry
                                    ' In orientation 0 the label's vertical space is added only
                                    ' after its last shown group; And evaluates both inner tests,
                                    ' AndAlso skips them when orientation is not 0.
                                    If (plot.Legend.Orientation = 0) AndAlso _
                                       ((plot.Legend.TextLabels(labelIndex).ShowVertSpace <> 0) And (groupIndex = lastGroup)) Then
                                       'add vertical space between lines if necessary only once per label line
                                       plot.Legend.VertPosition += plot.Legend.TextLabels(labelIndex).VerticalSpace
                                    End If

                                    'adjust legend max box height within the entry for column splitting
                                    Select Case pass
                                       Case 1
                                          If groupBoxHeight > plot.Legend.MaxBoxHeight Then
                                             plot.Legend.MaxBoxHeight = groupBoxHeight
                                          End If
                                       Case 2
                                          If groupBoxHeight > plot.Legend.MaxBoxHeight Then
                                             plot.Legend.MaxBoxHeight = groupBoxHeight
                                          End If

                                          ' The entry's Height becomes the space this group entry
                                          ' consumed, as for an ungrouped label.
                                          plot.Legend.Entry(plot.Legend.EntryId).Height = plot.Legend.VertPosition - plot.Legend.Entry(plot.Legend.EntryId).Height
                                    End Select

                                 End If
                              Next

                           ' Each shown group gets an entry whose line carries that group's symbol
                           ' at its centre; the box height then covers both the line and the
                           ' symbol.
                           Case 1
                              'loop for all current LineGroups
                              'Group for the symbols
                              '-------------------------------------------
                              columnIndex = 0
                              For groupIndex = 1 To plot.PD.NumGroups
                                 If plot.Legend.GroupLabels(groupIndex).Show <> 0 Then
                                    'switch to next column if wanted
                                    If pass = 1 Then
                                       LegendLayout.AddLegendSection(columnIndex, plot.Legend.TextLabels(labelIndex).NewColumn, plot.Legend)
                                    End If
                                    ' symbol is reassigned from FormatSymbol for every group in
                                    ' every pass, so the shape changes made in pass 1 are applied
                                    ' again in pass 3, while the radius reaches passes 2 and 3
                                    ' only through the group's SymRadiusTrend.
                                    lineEntry.Line.Grp = groupIndex

                                    'symbol
                                    symbol = AxisHelper.FormatSymbol(groupIndex, plot.Box.Side(0).OutlierMildSymbols)

                                    'set text font for actual labelline
                                    If .CustomFont = 0 Then
                                       ' This branch takes its default font and layout from label
                                       ' 0.
                                       entryText = CType(plot.Legend.TextLabels(0).TxT.Clone, LegendStructures.TextLineStructure)
                                       Select Case plot.Legend.TLabColorSource
                                          Case 0
                                             entryText.Color = plot.Legend.TextLabels(0).TxT.Color
                                          Case 1
                                             ' Colour source 1 takes the fill colour and
                                             ' transparency of the format resolved for this group
                                             ' from the line and side 0's mild outlier symbols.
                                             lineFormat = AxisHelper.ResolveLineFormat(groupIndex, lineEntry.Line, plot.Box.Side(0).OutlierMildSymbols)
                                             entryText.Color = AxisScaling.GetFillArgb(lineFormat.Fill)
                                             entryText.Transparency = lineFormat.Transparency
                                       End Select
                                    Else 'use style from each tlab entry
                                       entryText = CType(.TxT.Clone, LegendStructures.TextLineStructure)
                                    End If

                                    If .CustomLayout = 0 Then
                                       AxisScaling.CopyTextLineStyle(plot.Legend.TextLabels(0).TxT, entryText)
                                    Else
                                       AxisScaling.CopyTextLineStyle(.TxT, entryText)
                                    End If
                                    entryText.VertAlign(entryText.LayType) = 0
                                    ' Same text composition rule as in the branch without symbols.
                                    Select Case plot.Legend.TextLabels(labelIndex).LabelOrder
                                       Case 0
                                          groupText = plot.Legend.GroupLabels(groupIndex).TxT.Text
                                          joinText = plot.Legend.TextLabels(labelIndex).CombiningText
                                          labelText = plot.Legend.TextLabels(labelIndex).TxT.Text
                                          entryText.Text = groupText & joinText & labelText
                                       Case 1
                                          groupText = plot.Legend.GroupLabels(groupIndex).TxT.Text
                                          joinText = plot.Legend.TextLabels(labelIndex).CombiningText
                                          labelText = plot.Legend.TextLabels(labelIndex).TxT.Text
                                          entryText.Text = labelText & joinText & groupText
                                       Case 2
                                          groupText = plot.Legend.GroupLabels(groupIndex).TxT.Text
                                          entryText.Text = groupText
                                       Case 3
                                          labelText = plot.Legend.TextLabels(labelIndex).TxT.Text
                                          entryText.Text = labelText
                                    End Select

                                    ' One EntryId per shown group, bumped in every pass before the
                                    ' pass switch.
                                    plot.Legend.EntryId += 1
                                    Select Case pass
                                       Case 1
                                          plot.Legend.NumEntries += 1
                                          If .CustomTitle = 1 Then
                                             ChartRenderer2.MeasureTextLine(titleText, .TitleWidth, .TitleHeight, g)
                                          Else
                                             .TitleWidth = 0
                                             .TitleHeight = 0
                                          End If

                                          ' Only the first shown group carries the title's size.
                                          If groupIndex = firstGroup Then
                                             titleHeight = .TitleHeight
                                             titleWidth = .TitleWidth
                                          Else
                                             titleHeight = 0
                                             titleWidth = 0
                                          End If

                                          ChartRenderer2.MeasureTextLine(entryText, .TWidth, .THeight, g)
                                          If .THeight > plot.Legend.MaxTHeight Then
                                             plot.Legend.MaxTHeight = .THeight
                                          End If
                                          textWidth = .TWidth
                                          textHeight = .THeight
                                          If plot.Legend.TextLabels(labelIndex).CustomLength = 0 Then
                                             ' Length and width defaults in this branch come from
                                             ' label 0, with the same override order as for an
                                             ' ungrouped label.
                                             .LineLength = plot.Legend.TextLabels(0).Length
                                          Else
                                             .LineLength = plot.Legend.TextLabels(labelIndex).Length
                                          End If
                                          .LineWidth = lineEntry.Line.Group(0).Style.Width
                                          If plot.Legend.TLabWidthSource = 1 Then
                                             .LineWidth = plot.Legend.TextLabels(0).Width
                                          End If
                                          If plot.Legend.TextLabels(labelIndex).CustomWidth = 1 Then
                                             .LineWidth = plot.Legend.TextLabels(labelIndex).Width
                                          End If

                                          'set symbol height
                                          legendScale = CSng(plot.Legend.GroupLabels(0).SymbolSize * 0.01)
                                          ' SymbolSize values are percentages: a legend size of
                                          ' 150 gives legendScale 1.5, and a group without
                                          ' CustomSize uses a factor of 1.
                                          If plot.Legend.GroupLabels(groupIndex).CustomSize = 0 Then
                                             groupScale = 1
                                          Else
                                             groupScale = CSng(plot.Legend.GroupLabels(groupIndex).SymbolSize * 0.01)
                                          End If
                                          ' The text-based radius scales with the text height:
                                          ' textHeight 17, legendScale 1.5 and groupScale 0.8 give
                                          ' 17 / 3.4 * 1.5 * 0.8 = 6.
                                          scaledRadius = CSng(textHeight / 3.4 * legendScale * groupScale)


                                          ' Display type 0 keeps the group's own symbol, type 1
                                          ' and type 2 override its shape value and border; any
                                          ' other value leaves the symbol as formatted.
                                          Select Case plot.Legend.GLabSymDisplayType
                                             Case 0
                                                'scaling with GLabSymbolSize only according to scaling property of charts
                                                'no scaling with actual GLabSymbolSize for Mild Outlier
                                                Select Case plot.Legend.GLabUseActualSymSize
                                                   ' With GLabUseActualSymSize 0 the symbol's own
                                                   ' radius is kept and scaled; with 1 the radius is
                                                   ' replaced by the text-based radius.
                                                   Case 0
                                                      ' The symbol's own percentage is folded into Radius:
                                                      ' radius 4, legendScale 1.5, groupScale 1 and
                                                      ' PcntSize 50 give 3.
                                                      If symbol.PcntSize > 0 Then
                                                         symbol.Radius = CSng(symbol.Radius * legendScale * groupScale * symbol.PcntSize * 0.01)
                                                      Else
                                                         ' With PcntSize 0 or less the radius is taken from
                                                         ' GlobalSettings.UpdateTimeoutSeconds times both
                                                         ' scale factors instead of from the symbol.
                                                         symbol.Radius = GlobalSettings.UpdateTimeoutSeconds * legendScale * groupScale
                                                      End If
                                                      ' PcntSize is set to 100 because any percentage has
                                                      ' already been folded into Radius.
                                                      symbol.PcntSize = 100

                                                   Case 1
                                                      symbol.Radius = scaledRadius
                                                      symbol.PcntSize = 100
                                                End Select

                                             ' Display type 1 sets a fixed shape value, removes
                                             ' the border and sizes the symbol from the text
                                             ' height.
                                             Case 1
                                                symbol.Shape.Value = -4
                                                symbol.BorderWidth = 0
                                                symbol.Radius = scaledRadius
                                                symbol.PcntSize = 100

                                             ' Display type 2 sets radius 0, so the symbol
                                             ' contributes only the text height to its box.
                                             Case 2
                                                symbol.Shape.Value = -1
                                                symbol.BorderWidth = 0
                                                symbol.Radius = 0
                                                symbol.PcntSize = 100

                                          End Select
                                          ' The radius found in pass 1 is kept on the group label
                                          ' because passes 2 and 3 reassign symbol from
                                          ' FormatSymbol and need the same size.
                                          plot.Legend.GroupLabels(groupIndex).SymRadiusTrend = symbol.Radius

                                       Case 2
                                          textWidth = .TWidth
                                          textHeight = .THeight
                                          If groupIndex = firstGroup Then
                                             titleHeight = .TitleHeight
                                             titleWidth = .TitleWidth
                                          Else
                                             titleHeight = 0
                                             titleWidth = 0
                                          End If
                                          lineEntry.Line.Group(groupIndex).Style.Width = CInt(.LineWidth)
                                          'set symbol height
                                          'symbol height stored before in plotdraw boxes_draw routine
                                          symbol.Radius = plot.Legend.GroupLabels(groupIndex).SymRadiusTrend
                                          ' With the stored radius and PcntSize 100 the symbol box
                                          ' in pass 2 matches the one measured in pass 1.
                                          symbol.PcntSize = 100

                                       Case 3
                                          textWidth = .TWidth
                                          textHeight = .THeight
                                          If groupIndex = firstGroup Then
                                             titleHeight = .TitleHeight
                                             titleWidth = .TitleWidth
                                          Else
                                             titleHeight = 0
                                             titleWidth = 0
                                          End If
                                          'set symbol height
                                          'symbol height stored before in plotdraw boxes_draw routine
                                          symbol.Radius = plot.Legend.GroupLabels(groupIndex).SymRadiusTrend
                                          symbol.PcntSize = 100
                                          ' The shape overrides from pass 1 are lost when symbol
                                          ' is reassigned, so pass 3 applies them again before
                                          ' drawing; display type 0 keeps the formatted shape.
                                          Select Case plot.Legend.GLabSymDisplayType
                                             Case 0
                                             Case 1 'line
                                                symbol.Shape.Value = -4
                                                symbol.BorderWidth = 0
                                             Case 2 'none
                                                symbol.Shape.Value = -1
                                          End Select

                                    End Select
                                    '-------------------------------
                                    'STEP 2: Get DistBetweenGroups and corresponding symbol size
                                    widthFactor = 1.2F 'fixed factor for box height taking linewidth into account by line joints like miter
                                    ' The line box uses the same rule as the other branches; the
                                    ' symbol box adds 2.8 radii to the text height, so radius 5
                                    ' adds 14, the diameter of 10 plus 4 of room.
                                    Select Case plot.Legend.VertSpacingType
                                       Case 0
                                          Select Case pass
                                             Case 1
                                                lineBoxHeight = SpecialFunctions.Add(textHeight, .LineWidth * widthFactor) 'later new linewidth style different from linewidth in table
                                                'diameter of mean symbol + extra space
                                                symbolBoxHeight = CSng(SpecialFunctions.Add(textHeight, symbol.Radius * 2.8))
                                             Case 2, 3
                                                lineBoxHeight = SpecialFunctions.Add(plot.Legend.MaxBoxHeight, .LineWidth * widthFactor) 'later new linewidth style different from linewidth in table
                                                'diameter of mean symbol + extra space
                                                symbolBoxHeight = CSng(SpecialFunctions.Add(textHeight, symbol.Radius * 2.8))
                                          End Select
                                       Case 1
                                          lineBoxHeight = SpecialFunctions.Add(textHeight, .LineWidth * widthFactor) 'later new linewidth style different from linewidth in table
                                          'diameter of mean symbol + extra space
                                          symbolBoxHeight = CSng(SpecialFunctions.Add(textHeight, symbol.Radius * 2.8))
                                    End Select
                                    ' Half the symbol box is the extra width reserved beside the
                                    ' line so the centred symbol has room.
                                    halfSymbolBox = CSng(symbolBoxHeight * 0.5) 'maximum and minimum symbol height within the group to be drawn with certain offset
                                    '----- end -------------------

                                    'is it needed to redimension Legend Entry Structure (as for a label shown once)
                                    If plot.Legend.Entry Is Nothing Then ReDim plot.Legend.Entry(10)
                                    If plot.Legend.Entry.Count - 1 < plot.Legend.EntryId Then ReDim Preserve plot.Legend.Entry(plot.Legend.EntryId + 10)

                                    Select Case pass
                                       Case 1
                                          lineLength = .LineLength
                                          ' symbolLength is the line length plus half the symbol
                                          ' box; pass 2 stores it as WidthSymbol, so the symbol
                                          ' column is sized wider than the bare line.
                                          symbolLength = SpecialFunctions.Add(lineLength, halfSymbolBox)

                                          If (plot.Legend.TextLabels(labelIndex).ShowVertSpace <> 0) Then
                                             If groupIndex = lastGroup Then 'vertspace only once
                                                plot.Legend.Entry(plot.Legend.EntryId).VerticalSpace = plot.Legend.TextLabels(labelIndex).VerticalSpace
                                             End If
                                          End If

                                       Case 2
                                          lineLength = .LineLength
                                          symbolLength = SpecialFunctions.Add(lineLength, halfSymbolBox)
                                          ' The entry record gets the start position, title sizes,
                                          ' text width and the widened symbol width.
                                          With plot.Legend.Entry(plot.Legend.EntryId)
                                             .Height = plot.Legend.VertPosition
                                             .TitleHeight = titleHeight
                                             .TitleWidth = titleWidth
                                             .WidthText = textWidth
                                             .WidthSymbol = symbolLength
                                             If (plot.Legend.TextLabels(labelIndex).ShowVertSpace <> 0) Then
                                                If groupIndex = lastGroup Then 'vertspace only once
                                                   .VerticalSpace = plot.Legend.TextLabels(labelIndex).VerticalSpace
                                                End If
                                             End If
                                          End With

                                       Case 3
                                          ' The rounded line width goes on this group's style and
                                          ' on group 0 before drawing.
                                          lineEntry.Line.Group(groupIndex).Style.Width = CInt(.LineWidth)
                                          lineEntry.Line.Group(0).Style.Width = CInt(.LineWidth)
                                          lineLength = .LineLength

                                          'set height as maximum of symbol and line box (can differ depending on linewidth and symbolsize)
                                          combinedHeight = SpecialFunctions.Add(lineBoxHeight, symbolBoxHeight)

                                          ' combinedHeight stacks the line box and symbol box for
                                          ' text centring; the line position itself uses
                                          ' symbolHeight, which orientation 1 takes from the row's
                                          ' MaxHeight.
                                          If plot.Legend.Orientation = 1 Then
                                             symbolHeight = plot.Legend.Entry(plot.Legend.EntryId).MaxHeight
                                          Else
                                             symbolHeight = symbolBoxHeight
                                          End If

                                          'y
                                          entryTop = CInt(CSng(plot.Legend.Top + plot.Legend.MarginInside(2) + plot.Legend.SpacingBefore) + plot.Legend.THeightTitle + _
                                                           plot.Legend.Entry(plot.Legend.EntryId).Vert)

                                          'do we have title ?
                                          If (plot.Legend.TextLabels(labelIndex).CustomTitle = 1) AndAlso (groupIndex = firstGroup) Then
                                             titleBoxWidth = plot.Legend.Entry(plot.Legend.EntryId).WidthEntry
                                             'use the combined width for the title
                                             'x
                                             titleLeft = CSng(plot.Legend.Left + plot.Legend.MarginInside(0)) + plot.Legend.Entry(plot.Legend.EntryId).HortSymbol
                                             PlotFormFactory.DrawTextLine(titleText, titleBoxWidth, titleHeight, CInt(titleLeft), entryTop, 1, g)
                                             If plot.Legend.Orientation = 0 Then
                                                entryTop = CInt(entryTop + titleHeight)
                                             End If
                                          End If
                                          If plot.Legend.Orientation = 1 Then
                                             entryTop = CInt(entryTop + plot.Legend.Entry(plot.Legend.EntryId).MaxTitleHeight)
                                          End If
                                          ' Spacing type 1 puts the line at symbolHeight / 2.1, so
                                          ' 21 gives 10; type 0 uses the line box and symbol
                                          ' height together, so 20 and 22 give 20.
                                          Select Case plot.Legend.VertSpacingType
                                             Case 1
                                                symbolOffset = CInt(symbolHeight / 2.1)
                                             Case 0
                                                symbolOffset = CInt(SpecialFunctions.Add(lineBoxHeight, symbolHeight) / 2.1)
                                          End Select
                                          ' Line and symbol share this y value, so the symbol sits
                                          ' on the line.
                                          lineY1 = entryTop + symbolOffset
                                          lineY2 = lineY1

                                          'set symbol position
                                          lineX1 = CInt(CSng(plot.Legend.Left + plot.Legend.MarginInside(0)) + plot.Legend.Entry(plot.Legend.EntryId).HortSymbol)
                                          ' The line is centred in SymbolSpace by its length, not
                                          ' by the widened WidthSymbol.
                                          lineX1 = CInt(lineX1 + (plot.Legend.Entry(plot.Legend.EntryId).SymbolSpace - lineLength) / 2)
                                          lineX2 = CInt(lineX1 + lineLength)

                                          AxisHelper.DrawGroupedSegment(0, lineX1, lineY1, lineX2, lineY2, lineEntry.Line, g)

                                          'set text position
                                          textLeft = CSng(plot.Legend.Left + plot.Legend.MarginInside(0)) + plot.Legend.Entry(plot.Legend.EntryId).HortText

                                          'now correct left side according to chosen text line height, in order to avoid ugly displays
                                          'if difference in pixel is big enough
                                          If (textHeight < plot.Legend.MaxTHeight) Then
                                             ' Shorter texts are moved right by 0.15 of the height
                                             ' difference to MaxTHeight, as in the other branches.
                                             heightDiff = System.Math.Abs(plot.Legend.MaxTHeight - textHeight)
                                             'scale with average character width
                                             textLeft = CSng(textLeft + heightDiff * 0.15)
                                          End If

                                          ' First centring of the text on the symbol height, as in
                                          ' the other branches.
                                          textTop = CInt(entryTop + System.Math.Abs(symbolHeight - textHeight) / 2)

                                          'correct text position according to label line height in relation to symbol height
                                          '------------------------
                                          If (textHeight < combinedHeight) Then
                                             ' A text shorter than the combined height is moved
                                             ' down by half the gap: combinedHeight 40 and
                                             ' textHeight 14 move it 13 pixels further.
                                             textShift = System.Math.Abs(combinedHeight - textHeight)
                                             textTop = CInt(textTop + textShift * 0.5)
                                          End If

                                          ' The text box takes the line box height, not the
                                          ' combined height.
                                          PlotFormFactory.DrawTextLine(entryText, textWidth, lineBoxHeight, CInt(textLeft), textTop, 1, g)

                                          ' The symbol is drawn at the horizontal centre of
                                          ' SymbolSpace, which is also the centre of the line
                                          ' drawn above.
                                          symbolX = CSng(plot.Legend.Left + plot.Legend.MarginInside(0)) + plot.Legend.Entry(plot.Legend.EntryId).HortSymbol + _
                                            plot.Legend.Entry(plot.Legend.EntryId).SymbolSpace / 2
                                          symbolY = lineY1

                                          ' Drawing the symbol after the line and text keeps it on
                                          ' top of the line.
                                          AxisHelper.DrawSymbol(symbol, symbolX, symbolY, g)

                                    End Select

                                    'STEP 4: adjust LegendVerticalPosition to the actual symbol height/box height
                                    Select Case plot.Legend.VertSpacingType
                                       ' Here the advance uses the line box plus the symbol box,
                                       ' for pass 1 under type 0 and for every pass under type 1;
                                       ' passes 2 and 3 under type 0 advance by MaxBoxHeight.
                                       Case 0
                                          Select Case pass
                                             Case 1
                                                plot.Legend.VertPosition = CInt(plot.Legend.VertPosition + SpecialFunctions.Add(lineBoxHeight, symbolBoxHeight))
                                             Case 2, 3
                                                plot.Legend.VertPosition = CInt(plot.Legend.VertPosition + plot.Legend.MaxBoxHeight)
                                          End Select
                                       Case 1
                                          plot.Legend.VertPosition = CInt(plot.Legend.VertPosition + SpecialFunctions.Add(lineBoxHeight, symbolBoxHeight))
                                    End Select

                                    'add also skip symbols space and then spacing before and after + Vertspace
                                    plot.Legend.VertPosition = plot.Legend.VertPosition + (plot.Legend.SpacingBefore + plot.Legend.SpacingAfter) 'add skip of the complete entry
                                    'add vertical space between lines if necessary
                                    '-------------------------------------
                                    If (plot.Legend.Orientation = 0) AndAlso _
                                       ((plot.Legend.TextLabels(labelIndex).ShowVertSpace <> 0) And (groupIndex = lastGroup)) Then
                                       ' As in the other group branch, the label's vertical space
                                       ' follows only its last shown group and only in orientation
                                       ' 0.
                                       plot.Legend.VertPosition += plot.Legend.TextLabels(labelIndex).VerticalSpace
                                    End If
                                    'adjust legend max box height within the entry for column splitting
                                    '--------------------------------------
                                    Select Case pass
                                       ' MaxBoxHeight is raised by the line box and the symbol box
                                       ' separately, never by their sum, even though VertPosition
                                       ' advanced by the sum.
                                       Case 1
                                          If lineBoxHeight > plot.Legend.MaxBoxHeight Then
                                             plot.Legend.MaxBoxHeight = lineBoxHeight
                                          End If
                                          If symbolBoxHeight > plot.Legend.MaxBoxHeight Then
                                             plot.Legend.MaxBoxHeight = symbolBoxHeight
                                          End If
                                       Case 2
                                          If lineBoxHeight > plot.Legend.MaxBoxHeight Then
                                             plot.Legend.MaxBoxHeight = lineBoxHeight
                                          End If
                                          If symbolBoxHeight > plot.Legend.MaxBoxHeight Then
                                             plot.Legend.MaxBoxHeight = symbolBoxHeight
                                          End If

                                          ' The entry's Height becomes the space this symbol entry
                                          ' consumed, measured from the start position stored in
                                          ' pass 2.
                                          plot.Legend.Entry(plot.Legend.EntryId).Height = plot.Legend.VertPosition - plot.Legend.Entry(plot.Legend.EntryId).Height
                                    End Select

                                 End If
                              Next

                        End Select
                  End Select
               End If
            End With
         Next

      End Sub
   End Module
End Namespace
