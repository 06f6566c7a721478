' Measures, records and draws a single legend entry, one call per entry per stage, chosen by the
' NewEntry argument. With NewEntry 1, it opens a legend section and measures the entry's text,
' title and line, keeping the sizes on the label group and the tallest heights on the legend. With
' NewEntry 2, it reuses those sizes to fill the entry's width and height slot in Legend.Entry.
' With NewEntry 3, it draws the title, line, text and symbol or tick at positions built from that
' slot. Every stage advances Legend.EntryId and Legend.VertPosition, so the stages are expected to
' run as separate passes over the same entries.
Imports System.Math

Namespace Reporting
Partial Module LegendLayout

#Region "DataManagementChapt"

    ''' <summary>
    ''' LegType picks the label group array, and GrpId indexes into it, with index 0 serving as the
    ''' template for groups that have no custom settings. Line, Symbol and the legend are passed
    ''' ByRef and are changed here: the symbol radius is rescaled, and the line width can be
    ''' overwritten in the later stages.
    ''' </summary>
    Friend Sub AddEntry(ByVal LegType As Integer, ByVal NewEntry As Integer, ByVal GrpId As Integer, ByRef leid As Integer, ByVal Legtext As String, ByVal LegSpace As Boolean, ByVal NewGroup As Boolean, ByRef Legend As LegendStructures.LegendType, ByRef Line As LegendStructures.LineStructure, ByRef Symbol As LegendStructures.SymbolStructure, ByRef Ticks As LegendStructures.TickmarkStructure, ByRef ShowLine As Integer, ByRef ShowSymbol As Integer, ByRef g As Graphics)

        Dim xTextSpace As Single
        Dim xTitleHeight As Single
        Dim TLine As Single
        Dim xColor As Integer
        Dim xLegendGroup() As LegendStructures.LegendGroupType
        Dim xLineWidth As Integer
        Dim xSymDisp As ZENDEZO.Enums._LegendDisplayLines
        Dim xSymSource As ZENDEZO.Enums._LegendLineSymSource
        Dim xSymShow As ZENDEZO.Enums._LegendDisplaySymbols
        Dim tempText As LegendStructures.TextLineStructure = New LegendStructures.TextLineStructure
        Dim tempTitle As LegendStructures.TextLineStructure = New LegendStructures.TextLineStructure
        Dim xTitleWidth As Single
        Dim xActualSym As Integer
        Dim VertSpacing As Single
        Dim SymSpacing As Single
        Dim xtick As Single
        Dim SymSpace As Single
        Dim SymMaxHeight As Single
        ' True when a symbol (or square) is drawn beside the text instead of a tick mark.
        Dim SymLabel As Boolean
        ' True when a tick mark is drawn across the line, which happens when a symbol display is
        ' asked for but the symbol source is not the group symbol.
        Dim SymshowTick As Boolean
        Dim CustomSymbolSize As Single
        Dim CustomTickSize As Single
        Dim SymbolRadius As Integer
        Dim SpacerX As Single
        Dim TickSpacing As Single
        Dim HorzSpacing As Single
        Dim LineLength As Single
        Dim EntryLineLength As Integer
        Dim TextWidth As Single
        Dim SymX As Single
        Dim SymY As Integer
        Dim TextX As Single
        Dim TextY As Integer
        Dim LineY1 As Integer
        Dim LineY2 As Integer
        Dim LineX1 As Integer
        Dim LineX2 As Integer
        Dim SymLineLine As LegendStructures.LineStructure
        Dim r1 As Integer
        Dim r2 As Integer
        Dim ds1 As Single
        Dim ds2 As Single
        Dim Adj As Integer

        ' Both temporaries get their arrays up front, because tempTitle is only replaced by a
        ' clone when the group has a custom title.
        tempText.AllocateArrays()
        tempTitle.AllocateArrays()

        'Add Label data to legend structure
        SymLabel = False
        SymshowTick = False

        ' Because the arrays are reference types, xLegendGroup shares storage with the legend, so
        ' sizes written to it later persist on Legend. LegType 2 sets neither a symbol source nor
        ' an actual-size flag, so both stay at 0. Any LegType other than 0, 1 or 2 leaves
        ' xLegendGroup unassigned.
        Select Case LegType
            Case 0
                xLegendGroup = Legend.GroupLabels
                xColor = Legend.GLabColorSource
                xLineWidth = Legend.GLabWidthSource
                xSymDisp = Legend.GLabLineDisplayType
                xSymSource = Legend.GLabLineSymSource
                xActualSym = Legend.GLabUseActualSymSize
            Case 1
                xLegendGroup = Legend.TextLabels
                xColor = Legend.TLabColorSource
                xLineWidth = Legend.TLabWidthSource
                ' Text labels that are not shown by groups are forced to lines only; otherwise the
                ' group's own symbol setting decides.
                If xLegendGroup(GrpId).ShowByGroups = 0 Then
                    xSymDisp = ZENDEZO.Enums._LegendDisplayLines.Lines
                Else
                    xSymDisp = xLegendGroup(GrpId).ShowSymbols
                End If
                xSymSource = ZENDEZO.Enums._LegendLineSymSource.GrpSym
                xActualSym = Legend.GLabUseActualSymSize
            Case 2
                xLegendGroup = Legend.ValueLabels2
                xColor = Legend.VLabColorSource
                xLineWidth = Legend.VLabWidthSource
                xSymDisp = ZENDEZO.Enums._LegendDisplayLines.Lines
        End Select

        'Check line or symbol display
        Select Case xSymDisp
            ' Lines and LabelOnly draw neither symbol nor tick. Lines_Symbols and Symbols draw the
            ' group symbol only when ShowSymbol is nonzero and the source is GrpSym; otherwise
            ' they fall back to a tick. Squares always draw a square that takes its fill and
            ' transparency from the line.
            Case ZENDEZO.Enums._LegendDisplayLines.Lines
                SymLabel = False
            Case ZENDEZO.Enums._LegendDisplayLines.Lines_Symbols
                If xSymSource = ZENDEZO.Enums._LegendLineSymSource.GrpSym Then
                    If ShowSymbol <> 0 Then
                        SymLabel = True
                    End If
                    xSymShow = ZENDEZO.Enums._LegendDisplaySymbols.Symbols
                Else
                    SymLabel = False
                    SymshowTick = True
                End If
            Case ZENDEZO.Enums._LegendDisplayLines.Symbols
                If xSymSource = ZENDEZO.Enums._LegendLineSymSource.GrpSym Then
                    If ShowSymbol <> 0 Then
                        SymLabel = True
                    End If
                    xSymShow = ZENDEZO.Enums._LegendDisplaySymbols.Symbols
                Else
                    SymLabel = False
                    SymshowTick = True
                End If
            Case ZENDEZO.Enums._LegendDisplayLines.Squares
                SymLabel = True
                xSymShow = ZENDEZO.Enums._LegendDisplaySymbols.Squares
                AxisHelper.ConfigureSymbol(Symbol, ZENDEZO.Enums._SymbolShapes.Square, Color.Black)
                Symbol.Fill = Line.Fill
                Symbol.FillTransparency = Line.Transparency
            Case ZENDEZO.Enums._LegendDisplayLines.LabelOnly
                SymLabel = False
        End Select

        With xLegendGroup(GrpId)
            'Add new legend group
            If NewEntry = 1 Then
                ' A new legend section is opened only in the measuring stage, and the group's
                ' NewColumn flag is passed along.
                AddLegendSection(leid, xLegendGroup(GrpId).NewColumn, Legend)
            End If

            'copy custom font to temporary text
            If xLegendGroup(GrpId).CustomFont = 0 Then
                ' A group without a custom font starts from a copy of group 0's text. Colour
                ' source 1 then recolours it with the line's fill and transparency, so the label
                ' matches its series.
                tempText = xLegendGroup(0).TxT.Clone
                Select Case xColor
                    Case 0
                        tempText.Color = xLegendGroup(0).TxT.Color
                    Case 1
                        tempText.Color = AxisScaling.GetFillArgb(Line.Fill)
                        tempText.Transparency = Line.Transparency
                End Select
            Else
                tempText = xLegendGroup(GrpId).TxT.Clone
            End If

            'open legend title if custom title is displayed
            If xLegendGroup(GrpId).CustomTitle = 1 Then tempTitle = xLegendGroup(GrpId).Title.Clone

            'copy custom layout style to temporary text
            If xLegendGroup(GrpId).CustomLayout = 0 Then
                ' The layout style is copied after the font clone, so a custom layout can apply
                ' even when the font comes from group 0.
                AxisScaling.CopyTextLineStyle(xLegendGroup(0).TxT, tempText)
            Else
                AxisScaling.CopyTextLineStyle(xLegendGroup(GrpId).TxT, tempText)
            End If

            ' Any vertical alignment on the active layout is cleared, which keeps the text
            ' placement below in control of the vertical offset.
            tempText.VertAlign(tempText.LayType) = 0 'just in case
            tempText.Text = Legtext

            ' The counter advances on every call in every stage, so the same slot index is reached
            ' again only if the caller resets EntryId between passes.
            Legend.EntryId = Legend.EntryId + 1

            Select Case NewEntry
                Case 1
                    ' NumEntries counts only measuring calls, so it ends up as the number of
                    ' entries and not the number of calls.
                    Legend.NumEntries = Legend.NumEntries + 1
                    'Get title height and width
                    If xLegendGroup(GrpId).CustomTitle = 1 Then
                        ' Title sizes are stored on the group and not on the entry, so every entry
                        ' of the same group later reads the last measured title.
                        ChartRenderer2.MeasureTextLine(tempTitle, xLegendGroup(GrpId).TitleWidth, xLegendGroup(GrpId).TitleHeight, g)
                    Else
                        xLegendGroup(GrpId).TitleWidth = 0.0F
                        xLegendGroup(GrpId).TitleHeight = 0.0F
                    End If

                    'reset titles for subsequent groups
                    If LegSpace = False And LegType = 1 Then
                        xTitleHeight = 0.0F
                        xTitleWidth = 0.0F
                    End If

                    'get text height and width
                    ChartRenderer2.MeasureTextLine(tempText, xLegendGroup(GrpId).TWidth, xLegendGroup(GrpId).THeight, g)

                    'get max text height
                    If xLegendGroup(GrpId).THeight > Legend.MaxTHeight Then Legend.MaxTHeight = xLegendGroup(GrpId).THeight

                    ' TWidth and THeight are likewise kept on the group, and the later stages read
                    ' them back from there instead of measuring again.
                    xTextSpace = xLegendGroup(GrpId).TWidth
                    TLine = xLegendGroup(GrpId).THeight

                    'Add lines
                    Select Case xSymDisp
                        Case ZENDEZO.Enums._LegendDisplayLines.Lines, ZENDEZO.Enums._LegendDisplayLines.Lines_Symbols
                            ' A line length is kept only for displays that draw a line; the later
                            ' stages use it for horizontal spacing and line drawing.
                            If xLegendGroup(GrpId).CustomLength = 0 Then
                                xLegendGroup(GrpId).LineLength = xLegendGroup(0).Length
                            Else
                                xLegendGroup(GrpId).LineLength = xLegendGroup(GrpId).Length
                            End If

                            'Set line width
                            xLegendGroup(GrpId).LineWidth = Line.Style.Width
                            ' Precedence runs from the series line width, to group 0's width when
                            ' the width source is 1, to the group's own width when CustomWidth is
                            ' 1, with the last assignment winning.
                            If xLineWidth = 1 Then xLegendGroup(GrpId).LineWidth = xLegendGroup(0).Width
                            If xLegendGroup(GrpId).CustomWidth = 1 Then xLegendGroup(GrpId).LineWidth = xLegendGroup(GrpId).Width

                        Case ZENDEZO.Enums._LegendDisplayLines.Symbols, ZENDEZO.Enums._LegendDisplayLines.Squares, ZENDEZO.Enums._LegendDisplayLines.LabelOnly
                            ' Displays without a line get zero length and width, so spacing below
                            ' only counts text, symbol or tick.
                            xLegendGroup(GrpId).LineLength = 0.0F
                            xLegendGroup(GrpId).LineWidth = 0.0F
                    End Select
                Case 2
                    ' Sizing stage: text and title sizes come back from the values stored on the
                    ' group during measuring.
                    xTextSpace = xLegendGroup(GrpId).TWidth
                    TLine = xLegendGroup(GrpId).THeight

                    'Copy Title Height
                    xTitleHeight = xLegendGroup(GrpId).TitleHeight
                    xTitleWidth = xLegendGroup(GrpId).TitleWidth

                    'reset titles for subsequent groups
                    If LegSpace = False And LegType = 1 Then
                        xTitleHeight = 0.0F
                        xTitleWidth = 0.0F
                    End If
                    ' With width source 1, the caller's line is given the stored legend width, so
                    ' the sizing and drawing stages use the same thickness.
                    If xLineWidth = 1 Then Line.Style.Width = xLegendGroup(GrpId).LineWidth

                Case 3
                    ' Drawing stage, which reads the same stored sizes before it places anything.
                    xTextSpace = xLegendGroup(GrpId).TWidth
                    TLine = xLegendGroup(GrpId).THeight

                    'Copy Title Height
                    xTitleHeight = xLegendGroup(GrpId).TitleHeight
                    xTitleWidth = xLegendGroup(GrpId).TitleWidth

                    'reset titles for subsequent groups
                    If LegSpace = False And LegType = 1 Then
                        xTitleHeight = 0.0F
                        xTitleWidth = 0.0F
                    End If
            End Select

            'Setup symbol
            If SymLabel = True Then
                ' Sizes are percentages, so 100 becomes 1.0. The global factor always comes from
                ' text group 0, and the per-group factor applies only when the group has
                ' CustomSize set.
                CustomSymbolSize = Legend.TextLabels(0).SymbolSize * 0.01
                If xLegendGroup(GrpId).CustomSize = 0 Then
                    CustomTickSize = 1.0F
                Else
                    CustomTickSize = xLegendGroup(GrpId).SymbolSize * 0.01
                End If
                ' For example, text height 34 with both factors at 1.0 gives 34 / 3.4 = 10.
                SymMaxHeight = TLine / 3.4 * CustomSymbolSize * CustomTickSize
                Select Case xSymShow
                    Case ZENDEZO.Enums._LegendDisplaySymbols.Symbols
                        Select Case xActualSym
                            Case 0
                                ' When the symbol is not shown at actual size, a positive PcntSize
                                ' scales the current radius: radius 8, both factors 1.0 and
                                ' PcntSize 50 gives 4.
                                If Symbol.PcntSize > 0 Then
                                    Symbol.Radius = Symbol.Radius * CustomSymbolSize * CustomTickSize * Symbol.PcntSize * 0.01
                                Else
                                    Symbol.Radius = GlobalSettings.UpdateTimeoutSeconds * CustomSymbolSize * CustomTickSize
                                End If
                                ' Setting PcntSize to 100 leaves the caller's Symbol with a radius
                                ' that already includes the percentage, so a percentage applied
                                ' later to this radius has no further effect.
                                Symbol.PcntSize = 100.0F 'Once radius calculated always at 100
                            Case 1
                                ' At actual size, the radius is the text-based maximum height, so
                                ' symbols scale with the label font.
                                Symbol.Radius = SymMaxHeight
                                Symbol.PcntSize = 100.0F 'Once radius calculated always at 100
                        End Select
                    Case ZENDEZO.Enums._LegendDisplaySymbols.Squares
                        ' Squares lose their border and use the text-based height as the radius,
                        ' so the filled square lines up with the text.
                        Symbol.Shape.Value = ZENDEZO.Enums._SymbolShapes.Square
                        Symbol.BorderWidth = 0.0F
                        Symbol.Radius = SymMaxHeight
                        Symbol.PcntSize = 100.0F 'Once radius calculated always at 100
                    Case ZENDEZO.Enums._LegendDisplaySymbols.LabelOnly
                        Symbol.Shape.Value = ZENDEZO.Enums._SymbolShapes.NoSymbol
                        Symbol.BorderWidth = 0.0F
                        Symbol.Radius = 0.0F
                        Symbol.PcntSize = 100.0F 'Once radius calculated always at 100
                End Select
            End If

            'determine vertical spacing factor
            SpacerX = 1.2

            'Get symbol or line spacing
            Select Case Legend.VertSpacingType
                ' Spacing is the text height plus the line width times 1.2. A symbol adds its
                ' radius times 2.8, and a tick adds its tick spacing times 1.2. VertSpacing and
                ' SymSpacing stay 0 when their branch is not taken.
                Case ZENDEZO.Enums.LegendVertSpacingStyle.MaxBoxLine
                    Select Case NewEntry
                        Case 1
                            VertSpacing = SpecialFunctions.Add(TLine, xLegendGroup(GrpId).LineWidth * SpacerX)
                            If SymLabel = True Then SymSpacing = SpecialFunctions.Add(TLine, Symbol.Radius * 2.8)
                            If SymshowTick = True Then
                                'Get tick size
                                If Ticks.Position = 2 Then 'offset at max Line length
                                    ' For example, tick length 4 at position 2 gives 8, and 8
                                    ' times 1.2 adds 9.6 to the text height.
                                    TickSpacing = Ticks.Length * 2
                                Else
                                    TickSpacing = Ticks.Length
                                End If
                                SymSpacing = SpecialFunctions.Add(TLine, TickSpacing * SpacerX)
                            End If
                        Case 2, 3
                            ' After measuring, the MaxBoxLine style uses the tallest box height
                            ' gathered in the measuring stage, so all entries get the same row
                            ' height.
                            VertSpacing = SpecialFunctions.Add(Legend.MaxBoxHeight, xLegendGroup(GrpId).LineWidth * SpacerX)
                            If SymLabel = True Then SymSpacing = SpecialFunctions.Add(TLine, Symbol.Radius * 2.8)
                            If SymshowTick = True Then
                                'Get tick size
                                If Ticks.Position = 2 Then 'offset at max Line length
                                    TickSpacing = Ticks.Length * 2
                                Else
                                    TickSpacing = Ticks.Length
                                End If
                                SymSpacing = SpecialFunctions.Add(TLine, TickSpacing * SpacerX)
                            End If
                    End Select
                ' The TextLine style spaces each entry from its own text height in every stage.
                Case ZENDEZO.Enums.LegendVertSpacingStyle.TextLine
                    VertSpacing = SpecialFunctions.Add(TLine, xLegendGroup(GrpId).LineWidth * SpacerX)
                    If SymLabel = True Then SymSpacing = SpecialFunctions.Add(TLine, Symbol.Radius * 2.8)
                    If SymshowTick = True Then
                        'Get tick size
                        If Ticks.Position = 2 Then 'offset at max tick length
                            TickSpacing = Ticks.Length * 2
                        Else
                            TickSpacing = Ticks.Length
                        End If
                        SymSpacing = SpecialFunctions.Add(TLine, TickSpacing * SpacerX)
                    End If
            End Select

            ' SymSpace is the horizontal room reserved for the symbol; label-only entries reserve
            ' none, and their tick width is zeroed as well.
            SymSpace = SpecialFunctions.Add(VertSpacing, SymSpacing)

            xtick = 0
            ' The tick width is added to the horizontal space only when a tick is drawn.
            If SymshowTick = True Then xtick = Ticks.Width
            If xSymDisp = ZENDEZO.Enums._LegendDisplayLines.LabelOnly Then
                SymSpace = 0
                xtick = 0
            End If

            ' If Entry is Nothing, a one-element array is created. When EntryId passes the last
            ' index, the array grows with spare slots: with one slot and EntryId 1, it is resized
            ' to indices 0 to 11.
            If IsNothing(Legend.Entry) Then ReDim Legend.Entry(0)
            Adj = Legend.Entry.Count - 1
            If Adj < Legend.EntryId Then ReDim Preserve Legend.Entry(Legend.EntryId + 10)
            Select Case NewEntry
                Case 1
                    ' Horizontal room for line, symbol and tick is built from the line length, the
                    ' symbol space and the tick width.
                    LineLength = xLegendGroup(GrpId).LineLength
                    HorzSpacing = SpecialFunctions.Add(LineLength, SymSpace)
                    HorzSpacing = SpecialFunctions.Add(HorzSpacing, xtick)
                    If xLegendGroup(GrpId).ShowVertSpace <> 0 Then
                        ' Extra vertical space is recorded only for the first entry of a group and
                        ' only when the group shows vertical space.
                        If NewGroup = True Then Legend.Entry(Legend.EntryId).VerticalSpace = xLegendGroup(GrpId).VerticalSpace
                    End If
                Case 2
                    LineLength = xLegendGroup(GrpId).LineLength
                    HorzSpacing = SpecialFunctions.Add(LineLength, SymSpace)
                    HorzSpacing = SpecialFunctions.Add(HorzSpacing, xtick)
                    With Legend.Entry(Legend.EntryId)
                        ' The height slot first holds the starting position; it becomes the
                        ' entry's height at the end of this call.
                        .Height = Legend.VertPosition
                        .TitleHeight = xTitleHeight
                        .TitleWidth = xTitleWidth
                        .WidthText = xTextSpace
                        .WidthSymbol = HorzSpacing
                        If xLegendGroup(GrpId).ShowVertSpace <> 0 Then
                            If NewGroup = True Then .VerticalSpace = xLegendGroup(GrpId).VerticalSpace
                        End If
                    End With
                Case 3
                    ' The line length is stored in an Integer here, so a fractional length is
                    ' rounded before it is used for drawing.
                    EntryLineLength = xLegendGroup(GrpId).LineLength
                    If xLineWidth = 1 Then Line.Style.Width = xLegendGroup(GrpId).LineWidth
                    ' Orientation 1 takes the row height stored on the entry; orientation 0
                    ' rebuilds it from this entry's own spacing.
                    If Legend.Orientation = 1 Then
                        SymMaxHeight = Legend.Entry(Legend.EntryId).MaxHeight
                    Else
                        SymMaxHeight = SpecialFunctions.Add(VertSpacing, SymSpacing)
                    End If

                    'Add group title
                    SymY = Legend.Top + Legend.MarginInside(2) + Legend.THeightTitle + Legend.SpacingBefore + Legend.Entry(Legend.EntryId).Vert
                    If xLegendGroup(GrpId).CustomTitle = 1 Then
                        ' The title is drawn unless this is a text label in a legend without
                        ' LegSpace. In orientation 0, the content below it is pushed down by the
                        ' title height.
                        If LegSpace = True Or (LegSpace = False And LegType <> 1) Then
                            TextWidth = Legend.Entry(Legend.EntryId).WidthEntry
                            SymX = Legend.Left + Legend.MarginInside(0) + Legend.Entry(Legend.EntryId).HortSymbol
                            PlotFormFactory.DrawTextLine(tempTitle, TextWidth, xTitleHeight, CInt(SymX), SymY, 1, g)
                            If Legend.Orientation = 0 Then SymY = SymY + xTitleHeight
                        End If
                    End If

                    ' Orientation 1 instead reserves the tallest title height on the entry, so
                    ' entries side by side stay level.
                    If Legend.Orientation = 1 Then SymY = SymY + Legend.Entry(Legend.EntryId).MaxTitleHeight

                    'Get Symbol tick radius
                    Select Case Legend.VertSpacingType
                        Case ZENDEZO.Enums.LegendVertSpacingStyle.MaxBoxLine
                            ' For example, spacing 20 and height 22 give 42 / 2.1, which is 20
                            ' after Integer rounding.
                            SymbolRadius = SpecialFunctions.Add(VertSpacing, SymMaxHeight) / 2.1 'Half total symbol length
                        Case ZENDEZO.Enums.LegendVertSpacingStyle.TextLine
                            SymbolRadius = SymMaxHeight / 2.1
                    End Select

                    'Get line position for symbol and ticks
                    LineY1 = SymY + SymbolRadius
                    ' Both ends share one y, so the line is horizontal through the symbol's centre
                    ' height.
                    LineY2 = LineY1

                    'get Line1 position for symbol and ticks
                    'calculate and draw symbol along left side of legend
                    LineX1 = Legend.Left + Legend.MarginInside(0) + Legend.Entry(Legend.EntryId).HortSymbol
                    ' The line is centred in the symbol column: a column of 40 with a line of 30
                    ' starts 5 in and ends at 35.
                    LineX1 = LineX1 + (Legend.Entry(Legend.EntryId).SymbolSpace - EntryLineLength) / 2.0F
                    LineX2 = LineX1 + EntryLineLength

                    'add line if displayed
                    If ShowLine <> 0 Then
                        ' The line is drawn only when ShowLine is nonzero, but its space is
                        ' reserved either way.
                        AxisHelper.DrawLineSegment(0, LineX1, LineY1, LineX2, LineY2, Line, g)
                    End If

                    'place text with default justification calculated during size
                    TextX = Legend.Left + Legend.MarginInside(0) + Legend.Entry(Legend.EntryId).HortText

                    'add width offset if line and symbol height is less than text height
                    If TLine < Legend.MaxTHeight Then
                        ' A label shorter than the tallest label is nudged right by 15% of the
                        ' difference: 20 against 14 moves it 0.9.
                        ds2 = Abs(Legend.MaxTHeight - TLine)
                        TextX = TextX + ds2 * 0.15 'Add 15% of offset height as width
                    End If

                    ' The text starts 5% of its height below the top. When the symbol is taller,
                    ' the text is lowered by half the difference to centre it: height 14 against
                    ' 24 adds 0.7 and 5.
                    TextY = SymY + 0.05 * TLine

                    If TLine < SymMaxHeight Then
                        ds1 = Abs(SymMaxHeight - TLine)
                        TextY = TextY + ds1 * 0.5
                    End If

                    'place text left just with default text offsets and calculated widths
                    PlotFormFactory.DrawTextLine(tempText, xTextSpace, VertSpacing, CInt(TextX), TextY, 1, g)

                    'add symbol and tickmarks
                    If SymLabel = True Then
                        ' The symbol is centred horizontally in the symbol column and vertically
                        ' on the line at SymY plus SymbolRadius.
                        SymX = Legend.Left + Legend.MarginInside(0) + Legend.Entry(Legend.EntryId).HortSymbol + Legend.Entry(Legend.EntryId).SymbolSpace / 2.0F
                        SymY = SymbolRadius + SymY
                        AxisHelper.DrawSymbol(Symbol, SymX, SymY, g)
                    ElseIf SymshowTick = True Then
                        ' The tick sits at the midpoint of the line. It starts light grey and then
                        ' takes its fill from the tick settings or from the series line, depending
                        ' on FillSource.
                        SymX = (LineX1 + LineX2) / 2.0F
                        SymLineLine.SetStyle(0, 0, 0, 1, Color.LightGray)
                        Select Case Ticks.FillSource
                            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                                SymLineLine.Fill = Ticks.TickFill
                                SymLineLine.Transparency = Ticks.Transparency
                            Case ZENDEZO.Enums._ObjectFormatSource.Group
                                SymLineLine.Fill = Line.Fill
                                SymLineLine.Transparency = Line.Transparency
                        End Select
                        SymLineLine.Style.Width = Ticks.Width
                        ' The tick's top and bottom y values come back in r1 and r2, worked out
                        ' from the tick position, half the line width, the tick length and the
                        ' line's y.
                        PlotRenderer3.ComputeLabelPositions(0, Ticks.Position, Line.Style.Width / 2.0, Ticks.Length, LineY1, r1, r2)
                        AxisHelper.DrawLineSegment(1, CInt(SymX), r1, CInt(SymX), r2, SymLineLine, g)
                    End If
            End Select

            'Set new vertical line
            Select Case Legend.VertSpacingType
                Case ZENDEZO.Enums.LegendVertSpacingStyle.MaxBoxLine
                    Select Case NewEntry
                        Case 1
                            ' Every stage advances the vertical position. After measuring,
                            ' MaxBoxLine steps by the shared maximum box height, so rows stay
                            ' uniform.
                            Legend.VertPosition = Legend.VertPosition + SpecialFunctions.Add(VertSpacing, SymSpacing)
                        Case 2, 3
                            Legend.VertPosition = Legend.VertPosition + Legend.MaxBoxHeight
                    End Select
                Case ZENDEZO.Enums.LegendVertSpacingStyle.TextLine
                    Legend.VertPosition = Legend.VertPosition + SpecialFunctions.Add(VertSpacing, SymSpacing)
            End Select

            'add spacing after
            Legend.VertPosition = Legend.VertPosition + Legend.SpacingBefore + Legend.SpacingAfter

            'Add extra space if shown
            If Legend.Orientation = 0 Then
                ' Group vertical space adds to the position only in orientation 0 and only at the
                ' first entry of a group.
                If Not (xLegendGroup(GrpId).ShowVertSpace = 0) Then
                    If NewGroup = True Then Legend.VertPosition = Legend.VertPosition + xLegendGroup(GrpId).VerticalSpace
                End If
            End If

            'Get Maximum width and height
            Select Case NewEntry
                ' The tallest box height so far is kept from both the line spacing and the symbol
                ' spacing, and the later MaxBoxLine stages read it back.
                Case 1
                    'Save Max box and line heights
                    If VertSpacing > Legend.MaxBoxHeight Then Legend.MaxBoxHeight = VertSpacing
                    If SymSpacing > Legend.MaxBoxHeight Then Legend.MaxBoxHeight = SymSpacing
                Case 2
                    'Save Max box and line heights
                    If VertSpacing > Legend.MaxBoxHeight Then Legend.MaxBoxHeight = VertSpacing
                    ' Subtracting the saved starting position gives the full vertical extent: a
                    ' start at 100 that ends at 130 records 30, spacing included.
                    If SymSpacing > Legend.MaxBoxHeight Then Legend.MaxBoxHeight = SymSpacing

                    'Get group height
                    Legend.Entry(Legend.EntryId).Height = Legend.VertPosition - Legend.Entry(Legend.EntryId).Height
                ' The drawing stage records no sizes.
                Case 3

            End Select

        End With


    End Sub

#End Region

End Module
End Namespace
