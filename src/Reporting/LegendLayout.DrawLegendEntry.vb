Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module LegendLayout
    ' legendSection = section of legend 0 = group labels, 1 = tickmark labels, 2 = vertical labels
    ' pass = number of iterations 1=CountTotalEntries, 2=SetupEntries, 3=Draw
    ' groupId = GroupId
    ' columnId = ColumnId
    ' text = Text
    ' alwaysShowTitles = Always show titles
    ' showVertSpace = Show vert space (Show entry titles includes vert space after entries)
    ' legend = Legend info
    ' lineStyle = Line structure for T & G legends
    ' symbol = Symbol structure
    ' tickmarks = Tickmarks structure
    ' canvas = Graphics
    ' barExists = Bar exists (Used when bar is being drawn with symbols and trying to get widest symbol part to start the text)
    ' barWidth = Width of bar or other item being drawn with symbols
    Friend Sub DrawLegendEntry(legendSection As Integer, pass As Integer, groupId As Integer, ByRef columnId As Integer, text As String,
                        alwaysShowTitles As Boolean, showVertSpace As Boolean, ByRef legend As LegendType, ByRef lineStyle As LineStructure, ByRef symbol As SymbolStructure, ByRef tickmarks As TickmarkStructure, ByRef canvas As Graphics, Optional ByVal barExists As Boolean = False, Optional ByVal barWidth As Integer = 0)
        Dim colorSource As Integer
        Dim widthSource As Integer
        Dim labels() As LegendGroupType
        Dim displayLines As _LegendDisplayLines
        Dim lineSymSource As _LegendLineSymSource
        Dim displaySymbols As _LegendDisplaySymbols
        Dim entryText As TextLineStructure = Nothing            'Local Text
        Dim entryHeight As Single                               'Entry and title height
        Dim titleText As TextLineStructure = Nothing            'Title
        Dim titleHeight As Single                               'Title Height
        Dim titleWidth As Single                                'Title Width
        Dim textWidth As Single                                 'Text Width
        Dim useActualSymSize As Integer                         'Use Actual Symbol Size
        Dim lineSpace As Single                                 'Line Space
        Dim symbolSpace As Single                               'Symbol space
        Dim entryCount As Integer                               'Array count for this entry (Array sized based on maximum entries of ALL legends)
        Dim boxHeight As Single                                 'Larger of line and symbol space
        Dim tickLength As Single                                'Tickmark length
        Dim tickWidth As Single                                 'Tickmark width
        Dim heightScale As Single                               'Multiplier to ensure enough vertical space for each line to prevent truncation
        Dim savedText As String
        Dim symbolSize As Single                                'Symbol size
        Dim symbolScale As Single                               'Symbol size scale
        Dim customScale As Single
        Dim lineLength1 As Single
        Dim symbolWidth1 As Single
        Dim lineLength2 As Single
        Dim symbolWidth2 As Single
        Dim lineLength As Integer
        Dim symbolHeight As Single
        Dim entryTop As Integer
        Dim textX As Single
        Dim textY As Integer
        Dim symbolX As Single
        Dim lineStart As Integer                                'Last X coord (If expanded for rapid fire, prevents drawing over each other)
        Dim lineEnd As Integer
        Dim symbolY As Single
        Dim centerY As Integer
        Dim lineEndY As Integer
        Dim titleX As Single
        Dim titleEntryWidth As Single
        Dim heightDiff As Single
        Dim symbolDiff As Single
        Dim halfHeight As Integer
        Dim tickLine As LineStructure = Nothing
        Dim tickStartY As Integer
        Dim tickEndY As Integer
        Dim fillColor As Color  'Holder for fill color since it can no longer be nothing

        entryText.AllocateArrays()                              'Initialize text structure
        titleText.AllocateArrays()                              'Initialize text structure

        Dim showSymbol As Boolean = False
        Dim showTickmark As Boolean = False

        ' legendSection must be 0, 1 or 2; any other value leaves labels unassigned before it is
        ' indexed below.
        Select Case legendSection
            Case 0      'Group labels
                labels = legend.GroupLabels                     'Group label array
                colorSource = legend.GLabColorSource            'Color source
                widthSource = legend.GLabWidthSource            'Width source
                displayLines = legend.GLabLineDisplayType       'Legend type - Line & Symbol, Line only, Symbol only
                lineSymSource = legend.GLabLineSymSource        'Source of symbol for line entries
                useActualSymSize = legend.GLabUseActualSymSize  'Use actual symbol size

            Case 1      'T = Tkmk
                labels = legend.TextLabels                      'Tkmk label array
                colorSource = legend.TLabColorSource            'Color source
                widthSource = legend.TLabWidthSource            'Width source


                'Set display mode based on settings (Lines and No group symbol = lines, anything with group mark symbol forces grp symbol)
                If labels(groupId).ShowByGroups = 0 Then                  'Only show lines if not showing by groups
                    displayLines = _LegendDisplayLines.Lines
                Else
                    displayLines = labels(groupId).ShowSymbols            'If showing by groups, use same setting as G legend
                End If
                ' The T legend always takes the group symbol source, so its Lines_Symbols and
                ' Symbols modes show the symbol and never a tickmark.
                lineSymSource = _LegendLineSymSource.GrpSym
                ' The T legend shares the G legend's actual-size setting.
                useActualSymSize = legend.GLabUseActualSymSize            'Use actual symbol size
            Case 2      'V = Vert
                labels = legend.ValueLabels2                    'VL array
                colorSource = legend.VLabColorSource            'Color source
                widthSource = legend.VLabWidthSource            'Width source
                ' The V legend always draws plain lines; lineSymSource and useActualSymSize keep
                ' their default 0.
                displayLines = _LegendDisplayLines.Lines        'Line type
        End Select

        'Set symbol setting for passed in symbol
        Select Case displayLines
            'Lines
            Case _LegendDisplayLines.Lines
                showSymbol = False
            ' For Lines_Symbols and Symbols, a symbol is shown only with the group symbol source;
            ' any other source shows a tickmark instead.
            Case _LegendDisplayLines.Lines_Symbols
                If lineSymSource = _LegendLineSymSource.GrpSym Then    'Show group symbol
                    showSymbol = True                                   'Symbols
                    displaySymbols = _LegendDisplaySymbols.Symbols
                Else
                    showSymbol = False
                    showTickmark = True
                End If
            Case _LegendDisplayLines.Symbols
                If lineSymSource = _LegendLineSymSource.GrpSym Then    'Show group symbol
                    showSymbol = True                                   'Symbols
                    displaySymbols = _LegendDisplaySymbols.Symbols
                Else
                    showSymbol = False
                    showTickmark = True
                End If
            Case _LegendDisplayLines.Squares
                showSymbol = True
                displaySymbols = _LegendDisplaySymbols.Squares
                ' Black only satisfies ConfigureSymbol; the square's fill and transparency are
                ' then taken from the line style.
                fillColor = System.Drawing.Color.Black
                AxisHelper.ConfigureSymbol(symbol, _SymbolShapes.Squares, fillColor)
                ' symbol is ByRef, so the square shape, fill and the radius set below are seen by
                ' the caller.
                symbol.Fill = lineStyle.Fill
                symbol.FillTransparency = lineStyle.Transparency
            Case _LegendDisplayLines.LabelOnly
                showSymbol = False
        End Select

        With labels(groupId)
            If pass = 1 Then AddLegendSection(columnId, labels(groupId).NewColumn, legend)      'Calculate new column and rows
            'Local Text
            If .CustomFont = 0 Then
                entryText = CType(labels(0).TxT.Clone, TextLineStructure)
                'Set color based on type
                Select Case colorSource
                    ' Color source 0 keeps the default text color, 1 takes the line's fill and
                    ' transparency, and any other value keeps the cloned color.
                    Case 0                                          'Text
                        entryText.Color = labels(0).TxT.Color       'Set default color
                    Case 1                                          'Line & group symbol
                        entryText.Color = AxisScaling.GetFillArgb(lineStyle.Fill) 'Set line color
                        entryText.Transparency = lineStyle.Transparency
                End Select
            Else
                entryText = CType(.TxT.Clone, TextLineStructure)
            End If
            If .CustomTitle = 1 Then titleText = CType(.Title.Clone, TextLineStructure)    'Local Text
            If .CustomLayout = 0 Then AxisScaling.CopyTextLineStyle(labels(0).TxT, entryText) Else AxisScaling.CopyTextLineStyle(.TxT, entryText)

            ' Top alignment matches textY below, which is computed as the top of the text.
            entryText.VertAlign(entryText.LayType) = _VertAlign.Top
            entryText.Text = text

            ' EntryId rises on every call in every pass and indexes legend.Entry, so each pass
            ' must make the same calls in the same order for pass 3 to read the records pass 2
            ' wrote for the same entry.
            legend.EntryId += 1                                  'Increment entry counter

            Select Case pass
                Case 1          'Calc total entries
                    legend.NumEntries += 1                       'Sum number of legend entries

                    'Get text widths
                    If .CustomTitle = 1 Then                     'Title width
                        ChartRenderer2.MeasureTextLine(titleText, .TitleWidth, .TitleHeight, canvas)
                    Else 'Title must be set to something even if not used to avoid resized entries breaking registration
                        .TitleWidth = 0
                        .TitleHeight = 0
                    End If '(Customtitle = 1)

                    If alwaysShowTitles = False And legendSection = 1 Then         'Dont show entry name titles (When T legend) so dont set display size
                        titleHeight = 0
                        titleWidth = 0                          'Set values to 0
                    End If

                    ' Measuring "A" gives an empty entry a row height; the real text is restored
                    ' afterwards so nothing extra is drawn.
                    savedText = entryText.Text                  'Text for blank entries still need a size so they display
                    If entryText.Text = "" Then entryText.Text = "A"

                    ChartRenderer2.MeasureTextLine(entryText, .TWidth, .THeight, canvas)
                    entryText.Text = savedText

                    ' MaxTWidth becomes the text box width for every entry in pass 3, so all
                    ' entries share one text column width.
                    If .TWidth > legend.MaxTWidth Then legend.MaxTWidth = .TWidth
                    If .THeight > legend.MaxTHeight Then legend.MaxTHeight = .THeight
                    textWidth = .TWidth                               'Text width
                    entryHeight = .THeight                            'Entry and title height

                    ' Line length and width are stored on the label in pass 1 and read back in
                    ' passes 2 and 3.
                    Select Case displayLines                          'Line length
                        Case _LegendDisplayLines.Lines, _LegendDisplayLines.Lines_Symbols      'Line width and length
                            If .CustomLength = 0 Then
                                .LineLength = labels(0).Length
                            Else
                                .LineLength = labels(groupId).Length
                            End If

                            ' The default section width overrides the line's width when
                            ' widthSource is 1, and a custom width overrides both.
                            .LineWidth = lineStyle.Style.Width
                            If widthSource = 1 Then .LineWidth = labels(0).Width
                            If labels(groupId).CustomWidth = 1 Then .LineWidth = labels(groupId).Width

                        Case _LegendDisplayLines.Symbols, _LegendDisplayLines.Squares, _LegendDisplayLines.LabelOnly
                            .LineLength = 0
                            .LineWidth = 0
                    End Select

                Case 2
                    textWidth = .TWidth                               'Text width
                    entryHeight = .THeight                            'Entry and title height
                    titleHeight = .TitleHeight                        'Title Height
                    titleWidth = .TitleWidth                          'Title Width
                    If alwaysShowTitles = False And legendSection = 1 Then
                        titleHeight = 0
                        titleWidth = 0                          'Set values to 0
                    End If
                    ' lineStyle is ByRef, so the caller's line width is set to the stored legend
                    ' width.
                    If widthSource = 1 Then lineStyle.Style.Width = .LineWidth                     'Set width to match

                Case 3
                    textWidth = .TWidth               'Text width
                    entryHeight = .THeight            'Entry and title height
                    titleHeight = .TitleHeight        'Title Height
                    titleWidth = .TitleWidth          'Title Width
                    If alwaysShowTitles = False And legendSection = 1 Then
                        titleHeight = 0
                        titleWidth = 0
                    End If
            End Select

            'Symbol size
            If showSymbol = True Then
                ' SymbolSize is a percentage; the scale comes from the G legend's entry 0 for
                ' every section. With text height 17, both sizes at 100 and no custom size,
                ' symbolSize = 17 / 3.4 * 1 * 1 = 5.
                symbolScale = CSng(legend.GroupLabels(0).SymbolSize * 0.01)
                If labels(groupId).CustomSize = 0 Then customScale = 1 Else customScale = CSng(labels(groupId).SymbolSize * 0.01)
                symbolSize = CSng(entryHeight / 3.4 * symbolScale * customScale)
                Select Case displaySymbols
                    Case _LegendDisplaySymbols.Symbols
                        Select Case useActualSymSize
                            Case 0
                                ' The percentage is folded into the radius and PcntSize is then
                                ' set to 100 so the radius alone carries the size.
                                If symbol.PcntSize > 0 Then
                                    symbol.Radius = CSng(symbol.Radius * symbolScale * customScale * symbol.PcntSize * 0.01)
                                Else
                                    symbol.Radius = GlobalSettings.UpdateTimeoutSeconds * symbolScale * customScale 'SymbolSize of 1 = 1/3  line height
                                End If
                                symbol.PcntSize = 100
                            Case 1
                                symbol.Radius = symbolSize 'SymbolSize of 1 = 1/3  line height
                                symbol.PcntSize = 100
                        End Select
                    Case _LegendDisplaySymbols.Squares
                        symbol.Shape.Value = _SymbolShapes.Squares
                        symbol.BorderWidth = 0
                        symbol.Radius = symbolSize
                        symbol.PcntSize = 100
                    Case _LegendDisplaySymbols.LabelOnly
                        symbol.Shape.Value = _SymbolShapes.None
                        symbol.BorderWidth = 0
                        symbol.Radius = 0
                        symbol.PcntSize = 100
                End Select

            End If          'Symbol Size

            heightScale = 1.2                                'Extra scale to ensure enough vertical space
            Select Case legend.VertSpacingType
                Case 0          'Individual settings
                    Select Case pass
                        Case 1
                            lineSpace = SpecialFunctions.Add(entryHeight, .LineWidth * heightScale)          'Text hgt or the width of the line whichever is longer
                            ' 2.8 times the radius is the diameter plus 40%, e.g. radius 5 gives
                            ' 14.
                            If showSymbol = True Then symbolSpace = SpecialFunctions.Add(entryHeight, symbol.Radius * 2.8)      'Symbol is larger of the text or symbol radius used for symbol centering
                            If showTickmark = True Then                           'If tickmarks used, use biggest size
                                ' Tick position 2 counts the tick length twice.
                                If tickmarks.Position = 2 Then tickLength = tickmarks.Length * 2 Else tickLength = tickmarks.Length
                                symbolSpace = SpecialFunctions.Add(entryHeight, tickLength * heightScale)
                            End If
                        Case 2, 3
                            ' In passes 2 and 3 the line space starts from MaxBoxHeight gathered
                            ' in pass 1, not from this entry's own text height.
                            lineSpace = SpecialFunctions.Add(legend.MaxBoxHeight, .LineWidth * heightScale)  'largest line width affects largest entry only
                            If showSymbol = True Then symbolSpace = SpecialFunctions.Add(entryHeight, symbol.Radius * 2.8)      'Symbol is larger of the text or symbol radius used for symbol centering
                            If showTickmark = True Then                               'If tickmarks used, use biggest size
                                If tickmarks.Position = 2 Then tickLength = tickmarks.Length * 2 Else tickLength = tickmarks.Length
                                symbolSpace = SpecialFunctions.Add(entryHeight, tickLength * heightScale)
                            End If
                    End Select

                Case 1          'Use largest height
                    lineSpace = SpecialFunctions.Add(entryHeight, .LineWidth * heightScale)              'Text hgt or the width of the line whichever is longer
                    If showSymbol = True Then symbolSpace = SpecialFunctions.Add(entryHeight, symbol.Radius * 2.8)          'Symbol is larger of the text or symbol radius used for symbol centering
                    If showTickmark = True Then                           'If tickmarks used, use biggest size
                        If tickmarks.Position = 2 Then tickLength = tickmarks.Length * 2 Else tickLength = tickmarks.Length
                        symbolSpace = SpecialFunctions.Add(entryHeight, tickLength * heightScale)
                    End If
            End Select

            boxHeight = SpecialFunctions.Add(lineSpace, symbolSpace)
            tickWidth = 0
            If showTickmark = True Then tickWidth = tickmarks.Width
            ' Label-only entries reserve no symbol or tick width, so only the line length (0 here)
            ' remains.
            If displayLines = _LegendDisplayLines.LabelOnly Then boxHeight = 0 : tickWidth = 0          'No line or symbol

            ' ReDim Preserve
            If IsNothing(legend.Entry) Then
                ReDim legend.Entry(0)
            End If
            ' Count - 1 is the highest usable index.
            entryCount = legend.Entry.Count - 1
            If entryCount < legend.EntryId Then
                ' Grows to EntryId + 10 so the next entries fit without another resize; Preserve
                ' keeps the records written in earlier passes.
                ReDim Preserve legend.Entry(legend.EntryId + 10)
            End If

            Select Case pass
                Case 1
                    lineLength1 = .LineLength                                        'Line length from line draw
                    symbolWidth1 = SpecialFunctions.Add(lineLength1, boxHeight)
                    symbolWidth1 = SpecialFunctions.Add(symbolWidth1, tickWidth)    'Tickmark
                    If labels(groupId).ShowVertSpace <> 0 Then     'Show vert space = 1, No vert space = 0
                        If showVertSpace Then legend.Entry(legend.EntryId).VerticalSpace = labels(groupId).VerticalSpace
                    End If

                Case 2
                    lineLength2 = .LineLength                                        'Line length from line draw
                    symbolWidth2 = SpecialFunctions.Add(lineLength2, boxHeight)
                    symbolWidth2 = SpecialFunctions.Add(symbolWidth2, tickWidth)

                    With legend.Entry(legend.EntryId)            'Current series maxtscore to determine max key area
                        ' Height first holds the entry's starting position and is turned into a
                        ' height at the end of pass 2, e.g. start 40 and end 62 give 22.
                        .Height = legend.VertPosition
                        .TitleHeight = titleHeight
                        .TitleWidth = titleWidth
                        ' The bar width is added so the text column leaves room for the bar drawn
                        ' before the text.
                        .WidthText = textWidth + barWidth
                        .WidthSymbol = symbolWidth2
                        If labels(groupId).ShowVertSpace <> 0 Then     'Show vert space = 1, No vert space = 0
                            If showVertSpace Then .VerticalSpace = labels(groupId).VerticalSpace
                        End If
                    End With

                Case 3
                    ' CInt rounds halves to the even number, e.g. 2.5 becomes 2 and 3.5 becomes 4.
                    lineLength = CInt(.LineLength)                                    'Line length from earlier
                    'Line width is adjusted earlier
                    If widthSource = 1 Then lineStyle.Style.Width = CInt(.LineWidth)          'Set to legend linewidth

                    'Symbol width
                    If legend.Orientation = 1 Then symbolHeight = legend.Entry(legend.EntryId).MaxHeight Else symbolHeight = SpecialFunctions.Add(lineSpace, symbolSpace) 'Horz symbol width

                    ' MarginInside(2) is added to Top here and MarginInside(0) to Left below; Vert
                    ' is the entry's offset within the legend.
                    entryTop = CInt(legend.Top + legend.MarginInside(2) + legend.THeightTitle + legend.SpacingBefore + legend.Entry(legend.EntryId).Vert)
                    ' The title is drawn only for a custom title, and in the T legend only when
                    ' titles are always shown.
                    If labels(groupId).CustomTitle = 1 AndAlso (alwaysShowTitles = True Or Not legendSection = 1) Then
                        titleEntryWidth = legend.Entry(legend.EntryId).WidthEntry

                        titleX = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol

                        PlotFormFactory.DrawTextLine(titleText, titleEntryWidth, titleHeight, CInt(titleX), entryTop, 1, canvas)

                        ' Orientation 0 stacks the entry below its own title; orientation 1 adds
                        ' the row's MaxTitleHeight instead so entries in a row line up.
                        If legend.Orientation = 0 Then entryTop += titleHeight
                    End If

                    If legend.Orientation = 1 Then entryTop += legend.Entry(legend.EntryId).MaxTitleHeight

                    Select Case legend.VertSpacingType
                        Case 1
                            ' Dividing by 2.1 puts the center slightly above the true middle, e.g.
                            ' 21 gives 10; any other spacing type leaves halfHeight 0.
                            halfHeight = CInt(symbolHeight / 2.1)
                        Case 0
                            halfHeight = CInt(SpecialFunctions.Add(lineSpace, symbolHeight) / 2.1) 'Symbol center
                    End Select

                    'Y center of symbol
                    centerY = entryTop + halfHeight
                    'Line y end
                    lineEndY = centerY

                    'X start of symbol and line (Horz symbol is from left to center of symbol)
                    lineStart = CInt(legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol)
                    ' 1/2 symbol width and text adjustment
                    lineStart = CInt(lineStart + (legend.Entry(legend.EntryId).SymbolSpace - lineLength) / 2)
                    ' With a bar the line, text and symbol all shift right by barWidth.
                    If barExists = True Then lineStart += barWidth


                    lineEnd = lineStart + lineLength

                    'Draw line (Line length starts at original start (Adjusted earlier for fit) but centers on symbol
                    AxisHelper.DrawLineSegment(0, lineStart, centerY, lineEnd, lineEndY, lineStyle, canvas)

                    'X start of text
                    textX = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortText

                    'adjust if only one line for each symbol or tallest tick/line if tickmarks used
                    If entryHeight < legend.MaxTHeight Then
                        ' Shorter text is moved right by 15% of the height difference, e.g. max 20
                        ' and entry 16 give 0.6.
                        heightDiff = (Math.Abs(legend.MaxTHeight - entryHeight))
                        textX += heightDiff * 0.15
                    End If

                    ' Text starts 5% of its own height below the entry top.
                    textY = CInt(entryTop + (entryHeight * 0.05))

                    ' When the symbol area is taller than the text, the text moves down by half
                    ' the difference to center it.
                    If entryHeight < symbolHeight Then
                        symbolDiff = (Math.Abs(symbolHeight - entryHeight))
                        textY = CInt(textY + symbolDiff * 0.5)
                    End If

                    If barExists = True Then
                        ' Every entry is drawn into a MaxTWidth by lineSpace box so columns stay
                        ' aligned.
                        PlotFormFactory.DrawTextLine(entryText, legend.MaxTWidth, lineSpace, CInt(textX + barWidth), textY, 1, canvas)
                    Else
                        PlotFormFactory.DrawTextLine(entryText, legend.MaxTWidth, lineSpace, CInt(textX), textY, 1, canvas)
                    End If


                    'Draw symbol (Move to center after all calculates done)
                    If showSymbol = True Then
                        ' The symbol is centered in the entry's SymbolSpace column, independently
                        ' of the rounded line start.
                        symbolX = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol + (legend.Entry(legend.EntryId).SymbolSpace / 2)
                        If barExists = True Then symbolX += barWidth
                        symbolY = centerY
                        AxisHelper.DrawSymbol(symbol, symbolX, symbolY, canvas)
                    ElseIf showTickmark = True Then

                        'Set tck x coords
                        symbolX = (lineStart + lineEnd) / 2
                        ' LightGray remains only for fill sources other than SingleBase and Group.
                        tickLine.SetStyle(0, 0, 0, 1, System.Drawing.Color.LightGray)
                        Select Case tickmarks.FillSource
                            Case _ObjectFormatSource.SingleBase
                                tickLine.Fill = tickmarks.TickFill
                                tickLine.Transparency = tickmarks.Transparency
                            Case _ObjectFormatSource.Group
                                tickLine.Fill = lineStyle.Fill
                                tickLine.Transparency = lineStyle.Transparency
                        End Select
                        tickLine.Style.Width = tickmarks.Width
                        ' Tick ends are computed from half the line's width, the tick position and
                        ' length around centerY.
                        PlotRenderer3.ComputeLabelPositions(0, tickmarks.Position, CInt(lineStyle.Style.Width / 2), tickmarks.Length, centerY, tickStartY, tickEndY)
                        'Convert back to integer for drawing
                        AxisHelper.DrawLineSegment(1, CInt(symbolX), tickStartY, CInt(symbolX), tickEndY, tickLine, canvas)
                    End If
            End Select          'Draw
            Select Case legend.VertSpacingType
                Case 0          'Individual settings
                    Select Case pass
                        Case 1
                            ' In individual spacing, pass 1 advances by this entry's own size
                            ' while passes 2 and 3 advance by the shared maximum.
                            legend.VertPosition += SpecialFunctions.Add(lineSpace, symbolSpace)
                        Case 2, 3
                            legend.VertPosition += legend.MaxBoxHeight      'Advance by max hgt not actual box
                    End Select
                Case 1
                    legend.VertPosition += SpecialFunctions.Add(lineSpace, symbolSpace)
            End Select 'Vert spacing type

            legend.VertPosition += (legend.SpacingBefore + legend.SpacingAfter)           'Add height, calc absolute top of next series

            ' Extra vertical space after an entry applies only in orientation 0.
            If legend.Orientation = 0 Then If labels(groupId).ShowVertSpace <> 0 And showVertSpace = True Then legend.VertPosition += labels(groupId).VerticalSpace

            Select Case pass
                Case 1
                    'If labelOnly vertical, only label height, not line + label
                    If lineSpace > legend.MaxBoxHeight Then legend.MaxBoxHeight = lineSpace

                    If symbolSpace > legend.MaxBoxHeight Then legend.MaxBoxHeight = symbolSpace
                Case 2
                    If lineSpace > legend.MaxBoxHeight Then legend.MaxBoxHeight = lineSpace     'Used for vert spacing
                    If symbolSpace > legend.MaxBoxHeight Then legend.MaxBoxHeight = symbolSpace     'Used for vert spacing
                    'Set current height by subtracting starting position from passed position
                    legend.Entry(legend.EntryId).Height = legend.VertPosition - legend.Entry(legend.EntryId).Height 'New height - old height = height
                Case 3

            End Select
        End With
        End Sub

        ''' <summary>
        ''' These overloads pass blank tickmark or symbol structures so callers without them reach
        ''' the full routine.
        ''' </summary>
        Friend Sub DrawLegendEntry(legendSection As Integer, pass As Integer, groupId As Integer, ByRef columnId As Integer, text As String,
                            alwaysShowTitles As Boolean, showVertSpace As Boolean, ByRef legend As LegendType, ByRef lineStyle As LineStructure, ByRef canvas As Graphics)


            'Blank tickmark structure
            Dim tickmarks As New TickmarkStructure
            'Blank symbol structure
            Dim symbol As New SymbolStructure
            DrawLegendEntry(legendSection, pass, groupId, columnId, text, alwaysShowTitles, showVertSpace, legend, lineStyle, symbol, tickmarks, canvas)
        End Sub
        Friend Sub DrawLegendEntry(legendSection As Integer, pass As Integer, groupId As Integer, ByRef columnId As Integer, text As String,
                          alwaysShowTitles As Boolean, showVertSpace As Boolean, ByRef legend As LegendType, ByRef lineStyle As LineStructure, ByRef symbol As SymbolStructure, ByRef canvas As Graphics)
            Dim tickmarks As New TickmarkStructure
            DrawLegendEntry(legendSection, pass, groupId, columnId, text, alwaysShowTitles, showVertSpace, legend, lineStyle, symbol, tickmarks, canvas)
        End Sub
        Friend Sub DrawLegendEntry(legendSection As Integer, pass As Integer, groupId As Integer, ByRef columnId As Integer, text As String,
                           alwaysShowTitles As Boolean, showVertSpace As Boolean, ByRef legend As LegendType, ByRef lineStyle As LineStructure, ByRef tickmarks As TickmarkStructure, ByRef canvas As Graphics)
            Dim symbol As New SymbolStructure
            DrawLegendEntry(legendSection, pass, groupId, columnId, text, alwaysShowTitles, showVertSpace, legend, lineStyle, symbol, tickmarks, canvas)
        End Sub

        'Show all groups in G legend
        Friend Sub DrawGroupLabels(pass As Integer, numGroups As Integer, groups As SymbolGroupsStructure, ByRef legend As LegendType, ByRef canvas As Graphics)
            If legend.ShowGroupsInLegend = True Then                                     'Show in legend
                Dim label As String                                                     'Group label
                Dim column As Integer = 0
                ' GroupOrder maps display position 1 to NumGLab onto group ids.
                For index As Integer = 1 To legend.NumGLab
                    Dim groupId As Integer = legend.GroupOrder(index)
                    Dim symbol As SymbolStructure

                    With legend.GroupLabels(groupId)
                        ' column is reset before each entry so a value from the previous group is
                        ' not reused.
                        column = 0
                        ' Groups beyond numGroups are skipped since no symbol data exists for
                        ' them.
                        If .Show <> 0 And .ShowGroup <> 0 And groupId <= numGroups Then
                            symbol = AxisHelper.FormatSymbol(groupId, groups)
                            If .CustomLabel = 0 Then
                                label = symbol.Text
                            Else
                                label = legend.GroupLabels(groupId).TxT.Text
                            End If
                            LayoutEntry(0, pass, groupId, column, label, legend, symbol, canvas)
                        End If
                    End With
                Next

            End If
        End Sub

        ''' <summary>
        ''' Same as DrawGroupLabels, except the symbol fill comes from fillSourceGroups.
        ''' </summary>
        Friend Sub DrawSymbolGroupLabels(pass As Integer, numGroups As Integer, groups As SymbolGroupsStructure, fillSourceGroups As SymbolGroupsStructure, ByRef legend As LegendType, ByRef canvas As Graphics)
            If legend.ShowGroupsInLegend = True Then                                     'Show in legend
                Dim label As String                                                     'Group label
                Dim column As Integer = 0
                For index As Integer = 1 To legend.NumGLab
                    Dim groupId As Integer = legend.GroupOrder(index)
                    Dim symbol As SymbolStructure

                    With legend.GroupLabels(groupId)
                        column = 0
                        If .Show <> 0 And .ShowGroup <> 0 And groupId <= numGroups Then
                            symbol = AxisHelper.FormatSymbol(groupId, groups, AxisHelper.ToFillGroups(fillSourceGroups))
                            If .CustomLabel = 0 Then
                                label = symbol.Text
                            Else
                                label = legend.GroupLabels(groupId).TxT.Text
                            End If
                            LayoutEntry(0, pass, groupId, column, label, legend, symbol, canvas)
                        End If
                    End With
                Next

            End If
        End Sub

        Friend Sub ValidateSymbolRefs(ByRef count As Integer, ByRef legend As LegendType, ByRef groups As SymbolGroupsStructure)
            Dim column As Integer = 0
            For index As Integer = 1 To legend.NumSLab
                With legend.SymbolLabels(index)

                    column = 0
                    With groups.Ref(index)
                        ' Valid is cleared first so a stale flag from an earlier check cannot
                        ' remain; groups is ByRef, so the flag is kept.
                        .Valid = 0
                        ' A reference is valid only when both coordinates are numeric.
                        If IsNumeric(.LocationX) Then
                            If IsNumeric(.LocationY) Then .Valid = 1
                        End If
                    End With
                    ' Only labels that are shown, active and valid are counted.
                    If .Show <> 0 And groups.Ref(index).Active = 1 And groups.Ref(index).Valid = 1 Then count += 1

                End With
            Next
        End Sub
End Module
End Namespace
