' Fills a pie-label legend settings structure, either from a delimited settings string or from
' fixed defaults when that string splits into too few pieces. LoadSettings splits the text once.
' It then either assigns defaults or moves one cursor through the pieces in a fixed order: header
' fields, the entry order, the frame, fill and label objects, margins and layout values, then the
' group, text, value and symbol label collections, and finally the label format. Each collection
' has a count, some collection-wide fields and a fixed-size record per element. CheckedCount vets
' each count read from the text before an array is sized from it. Because every field is
' positional, moving or inserting one read shifts every later field.
Namespace Reporting
Partial Module LegendStructures
    Partial Structure LegendPieLabelType
        ''' <summary>
        ''' Vets an element count read from the settings text and returns it unchanged. A count is
        ''' the upper bound of a zero-based array, so -1 means an empty array and the loops that
        ''' follow run zero times.
        ''' </summary>
        Private Shared Function CheckedCount(ByVal value As Integer, ByVal index As Integer, ByVal items() As String) As Integer
            ' The count must be from -1 up to one less than the number of items after the current
            ' index. For example, with 60 items and the count at index 5, 60 - 1 - 5 = 54, so
            ' values from -1 to 53 pass. Any value that passes leaves at least one unread item for
            ' each element.
            If value < -1 OrElse value >= items.Length - 1 - index Then
                ' Throwing here aborts LoadSettings before the array is resized, but fields
                ' already assigned earlier in the call keep their new values.
                Throw New IndexOutOfRangeException()
            End If
            Return value
        End Function

        ''' <summary>
        ''' entryCount is used only when defaults are applied. When the text is parsed, the
        ''' entry-order length comes from the text instead.
        ''' </summary>
        Friend Sub LoadSettings(ByVal entryCount As Integer, ByVal settings As String)
            Dim count As Integer
            ' items starts as a one-element array and is passed to SplitByString. The count that
            ' call returns chooses the branch, and the parsing branch then reads items purely by
            ' position.
            Dim items() As String = {StringTable.ReadString(2962)}
            count = SeriesModule.SplitByString(settings, GlobalSettings.LocalizedTextTwentyEight, items)
            ' Both margin arrays are recreated with four slots, 0 to 3, on every call. ReDim
            ' without Preserve discards any earlier values, so each branch must fill every slot.
            ReDim Margin(3)
            ReDim MarginInside(3)
            ' Eleven or fewer pieces are treated as no usable saved settings, and every field gets
            ' a default. Twelve or more pieces are parsed field by field.
            If count <= 11 Then
                Version = 0
                Active = 0
                ActiveOnlyIfMultiGroups = 1
                NumColumns = 0
                EntryDirection = 0
                ' EntryOrder gets entryCount + 1 slots in identity order. For example, entryCount
                ' = 3 gives {0, 1, 2, 3}.
                NumEntryOrder = entryCount
                ReDim EntryOrder(NumEntryOrder)
                Dim entry As Integer
                For entry = 0 To NumEntryOrder
                    EntryOrder(entry) = entry
                Next entry
                ' Label, Label2, Frame and Fill are all parsed from the same table string, so they
                ' start out identical.
                Label.Parse(StringTable.ReadString(50523))
                Label2.Parse(StringTable.ReadString(50523))
                Frame.Parse(StringTable.ReadString(50523))
                ' Only the Active flag of FrameAddEnds is reset here. The parsing branch instead
                ' rebuilds the whole object with Deserialize.
                FrameAddEnds.Active = 0
                Fill.Parse(StringTable.ReadString(50523))

                GLabColorSource = 0
                GLabAngleAll = 0
                GLabTextSource = 1
                ' NumGLab is an upper bound, so 100 gives 101 group labels. GroupOrder is sized to
                ' match and is filled in identity order in the loop below.
                NumGLab = 100
                ReDim GLab(NumGLab)
                ReDim GroupOrder(NumGLab)
                GLabSymDisplayType = 0
                GLabUseActualSymSize = 0
                VertSpacingType = 0
                Dim groupLabel As Integer
                For groupLabel = 0 To NumGLab
                    GroupOrder(groupLabel) = groupLabel
                    With GLab(groupLabel)
                        ' Each label's text is built from a table string with the label's index
                        ' appended, so every element starts with a distinct text.
                        .TxT.InitializeSmall(1, StringTable.ReadString(567318) & groupLabel.ToString())
                        .Title.InitPlainText8(1, StringTable.ReadString(29079))
                        .TxT.SetEntry(0, 0, 0, 0, 1, 1, 6, 6)
                        .Title.ApplyLayoutPreset(2)
                        .SymbolSize = 100
                        .Show = 1
                        .CustomFont = 0
                        .CustomLabel = 0
                        .CustomLayout = 0
                        .CustomTitle = 0
                        .CustomSize = 0
                        .NewColumn = 0
                        .ShowVertSpace = 0
                        .VerticalSpace = 10
                    End With
                Next
                TLabColorSource = 0
                TLabWidthSource = 0
                ' NumTLab = 15 creates sixteen text labels, indices 0 to 15, each with the same
                ' defaults apart from its indexed text.
                NumTLab = 15
                ReDim TLab(NumTLab)
                Dim textLabel As Integer
                For textLabel = 0 To NumTLab
                    With TLab(textLabel)
                        .TxT.InitializeSmall(1, StringTable.ReadString(567318) & textLabel.ToString())
                        .Title.InitPlainText8(1, StringTable.ReadString(29079))
                        .TxT.SetEntry(0, 0, 0, 0, 1, 1, 6, 6)
                        .Title.ApplyLayoutPreset(2)
                        .Width = 1
                        .Show = 1
                        .CustomFont = 0
                        .CustomWidth = 0
                        .CustomLength = 0
                        .CustomLayout = 0
                        .CustomTitle = 0
                        .Length = 20
                        .ShowByGroups = 0
                        .LabelOrder = 0
                        ' The default combining text comes from the string table. The parsing
                        ' branch instead reads it verbatim from the settings.
                        .CombiningText = StringTable.ReadString(437982)
                        .ShowSymbols = 0
                        .NewColumn = 0
                        .ShowVertSpace = 0
                        .VerticalSpace = 10
                    End With
                Next textLabel
                VLabColorSource = 0
                VLabWidthSource = 0
                ' An upper bound of 0 still creates one value label, so VLab is never empty after
                ' the defaults are applied.
                NumVLab = 0
                ReDim VLab(NumVLab)
                Dim valueLabel As Integer
                For valueLabel = 0 To NumVLab
                    With VLab(valueLabel)
                        .TxT.InitializeSmall(1, StringTable.ReadString(567318) & valueLabel.ToString())
                        ' The value label title uses a different table string from the group, text
                        ' and symbol label titles.
                        .Title.InitPlainText8(1, StringTable.ReadString(567329))
                        .TxT.SetEntry(0, 0, 0, 0, 1, 1, 6, 6)
                        .Title.ApplyLayoutPreset(2)
                        .Width = 1
                        .Show = 1
                        .CustomFont = 0
                        .CustomWidth = 0
                        .CustomLength = 0
                        .CustomLayout = 0
                        .CustomTitle = 0
                        .Length = 20
                        .NewColumn = 0
                        .ShowVertSpace = 0
                        .VerticalSpace = 10
                    End With
                Next valueLabel
                SLabColorSource = 0
                SLabDisplayAsSquares = 0
                SLabUseActualSymSize = 0
                ' As with VLab, NumSLab = 0 yields a single symbol label at index 0.
                NumSLab = 0
                ReDim SLab(NumSLab)
                Dim symbolLabel As Integer
                For symbolLabel = 0 To NumSLab
                    With SLab(symbolLabel)
                        .TxT.InitializeSmall(1, StringTable.ReadString(567318) & symbolLabel.ToString())
                        .Title.InitPlainText8(1, StringTable.ReadString(29079))
                        .TxT.SetEntry(0, 0, 0, 0, 1, 1, 6, 6)
                        .Title.ApplyLayoutPreset(2)
                        .Width = 1
                        .Show = 1
                        .CustomFont = 0
                        .CustomSize = 0
                        .CustomLayout = 0
                        .CustomTitle = 0
                        .SymbolSize = 100
                        .NewColumn = 0
                        .ShowVertSpace = 0
                        .VerticalSpace = 10
                    End With
                Next symbolLabel
                ShowGroups = 1
                Inside = 0
                ' The defaults assume a single group, while 101 group-label slots remain prepared
                ' above.
                NumGroups = 1
                Position = 0
                Width = 100
                Height = 500
                Transparency = 0
                ShiftH = 0
                ShiftV = 0
                ' Margins are assigned in the order 3, 0, 1, 2, which mirrors the order in which
                ' the parsing branch reads them from the text.
                Margin(3) = 10
                Margin(0) = 10
                Margin(1) = 10
                Margin(2) = 10
                MarginBetweenRowSections = 10
                MarginInsideBetweenColumns = 10
                MarginInsideBetweenSymText = 0
                MarginInside(3) = 10
                MarginInside(0) = 10
                MarginInside(1) = 10
                MarginInside(2) = 10
                SpacingAfter = 0
                SpacingBefore = 0
                Order = 0
                ' The default label format is loaded from the same table string used for Label,
                ' Label2, Frame and Fill.
                LabelFormat.LoadFromText(StringTable.ReadString(50523))
            Else
                ' index is a cursor into items. It is advanced before each read, so the first
                ' field comes from items(1) and items(0) is never read by this method.
                Dim index As Integer
                index = 0
                index += 1
                ' Each numeric field is parsed from text and then converted with CInt, which
                ' raises an exception if the value falls outside the Integer range.
                Version = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Active = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                ActiveOnlyIfMultiGroups = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                EntryDirection = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                ' Suppose items has 60 elements and NumEntryOrder sits at index 5 with the value
                ' 2. The check passes because 2 < 54. EntryOrder then gets three slots read from
                ' items(6) to items(8), and Fill is read from items(9).
                NumEntryOrder = CheckedCount(CInt(NumberParser2.ParseNumericText(items(index))), index, items)
                ReDim EntryOrder(NumEntryOrder)
                Dim entry As Integer
                ' The entry order is stored as it appears in the text. Values are not checked to
                ' be a permutation or to lie within range.
                For entry = 0 To NumEntryOrder
                    index += 1
                    EntryOrder(entry) = CInt(NumberParser2.ParseNumericText(items(index)))
                Next entry
                index += 1
                ' Fill, Frame, Label and Label2 are each handed their own piece of text to parse,
                ' so each one must fit within a single delimited item.
                Fill.Parse(items(index))
                index += 1
                Frame.Parse(items(index))
                index += 1
                ' FrameAddEnds rebuilds its whole state from one item here, while the default
                ' branch only clears its Active flag.
                FrameAddEnds.Deserialize(items(index))
                index += 1
                Height = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Inside = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Label.Parse(items(index))
                index += 1
                Label2.Parse(items(index))
                index += 1
                MarginInsideBetweenColumns = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                MarginInsideBetweenSymText = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                ' The text stores the inside margins in the order 3, 0, 1, 2, and the outer
                ' margins in the same order just below.
                MarginInside(3) = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                MarginInside(0) = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                MarginInside(1) = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                MarginInside(2) = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Margin(3) = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Margin(0) = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Margin(1) = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Margin(2) = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                MarginBetweenRowSections = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                ' NumGroups and NumColumns are taken from the text as they are. Neither one sizes
                ' an array here.
                NumGroups = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                NumColumns = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Order = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Position = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                ShiftH = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                ShiftV = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                ShowFrame = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                ShowFill = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                ShowGroups = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                SpacingAfter = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                SpacingBefore = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Transparency = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                Width = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                GLabColorSource = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                GLabAngleAll = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                ' The group-label count is vetted against the cursor at this point, but GLab is
                ' resized only after four more scalar fields are read.
                NumGLab = CheckedCount(CInt(NumberParser2.ParseNumericText(items(index))), index, items)
                index += 1
                GLabTextSource = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                GLabSymDisplayType = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                GLabUseActualSymSize = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                VertSpacingType = CInt(NumberParser2.ParseNumericText(items(index)))
                ' GLab and GroupOrder are both sized from NumGLab, so each group label has a
                ' matching GroupOrder slot filled during the same pass.
                ReDim GLab(NumGLab)
                ReDim GroupOrder(NumGLab)
                Dim groupLabel As Integer
                ' Each group label uses 13 consecutive items: text, title, five custom flags,
                ' show, symbol size, new column, show vertical space, vertical space and finally
                ' its GroupOrder value.
                For groupLabel = 0 To NumGLab
                    With GLab(groupLabel)
                        index += 1
                        .TxT.Parse(items(index))
                        index += 1
                        .Title.Parse(items(index))
                        index += 1
                        .CustomFont = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomLabel = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomLayout = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomTitle = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomSize = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .Show = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .SymbolSize = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .NewColumn = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .ShowVertSpace = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .VerticalSpace = CInt(NumberParser2.ParseNumericText(items(index)))
                        ' Group labels never carry a reference-line label from the text; it is
                        ' always cleared. Only value labels read it.
                        .RefLineLabel = ""
                        index += 1
                        ' GroupOrder is read as the last item of each group record, not as a
                        ' separate list, so it is interleaved with the label data.
                        GroupOrder(groupLabel) = CInt(NumberParser2.ParseNumericText(items(index)))
                    End With
                Next
                index += 1
                ' The text-label count comes before the two collection-wide source fields, and
                ' TLab is resized only after both are read.
                NumTLab = CheckedCount(CInt(NumberParser2.ParseNumericText(items(index))), index, items)
                index += 1
                TLabColorSource = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                TLabWidthSource = CInt(NumberParser2.ParseNumericText(items(index)))
                ReDim TLab(NumTLab)
                Dim textLabel As Integer
                ' Each text label uses 17 consecutive items. This is the widest record, and it
                ' includes ShowByGroups, LabelOrder, CombiningText and ShowSymbols.
                For textLabel = 0 To NumTLab
                    With TLab(textLabel)
                        index += 1
                        .TxT.Parse(items(index))
                        index += 1
                        .Title.Parse(items(index))
                        index += 1
                        .CustomFont = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomLayout = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomTitle = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomLength = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomWidth = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .Length = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .Show = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .ShowByGroups = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .LabelOrder = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        ' CombiningText is stored verbatim with no numeric parsing, so it may hold
                        ' any text that does not contain the split separator.
                        .CombiningText = items(index)
                        index += 1
                        .ShowSymbols = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .Width = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .NewColumn = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .ShowVertSpace = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .VerticalSpace = CInt(NumberParser2.ParseNumericText(items(index)))
                        ' RefLineLabel is cleared for text labels, just as for group and symbol
                        ' labels.
                        .RefLineLabel = ""
                    End With
                Next
                index += 1
                ' The value-label count is vetted against the cursor position after all text
                ' labels have been consumed.
                NumVLab = CheckedCount(CInt(NumberParser2.ParseNumericText(items(index))), index, items)
                index += 1
                VLabColorSource = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                VLabWidthSource = CInt(NumberParser2.ParseNumericText(items(index)))
                ReDim VLab(NumVLab)
                Dim valueLabel As Integer
                ' Each value label uses 14 consecutive items. Its record matches the text-label
                ' record up to Width but lacks ShowByGroups, LabelOrder, CombiningText and
                ' ShowSymbols, and adds RefLineLabel.
                For valueLabel = 0 To NumVLab
                    With VLab(valueLabel)
                        index += 1
                        .TxT.Parse(items(index))
                        index += 1
                        .Title.Parse(items(index))
                        index += 1
                        .CustomFont = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomLayout = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomTitle = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomLength = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomWidth = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .Length = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .Show = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .Width = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        ' Value labels are the only collection that reads RefLineLabel from the
                        ' text. It is kept as raw text and sits between Width and NewColumn.
                        .RefLineLabel = items(index)
                        index += 1
                        .NewColumn = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .ShowVertSpace = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .VerticalSpace = CInt(NumberParser2.ParseNumericText(items(index)))
                    End With
                Next
                index += 1
                ' The symbol-label count is followed by three collection-wide fields, one more
                ' than the text and value labels have, before SLab is resized.
                NumSLab = CheckedCount(CInt(NumberParser2.ParseNumericText(items(index))), index, items)
                index += 1
                SLabColorSource = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                SLabDisplayAsSquares = CInt(NumberParser2.ParseNumericText(items(index)))
                index += 1
                SLabUseActualSymSize = CInt(NumberParser2.ParseNumericText(items(index)))
                ReDim SLab(NumSLab)
                Dim symbolLabel As Integer
                ' Each symbol label uses 11 consecutive items, the shortest record. Its SymbolSize
                ' takes the place that Length or Width holds in the other collections.
                For symbolLabel = 0 To NumSLab
                    With SLab(symbolLabel)
                        index += 1
                        .TxT.Parse(items(index))
                        index += 1
                        .Title.Parse(items(index))
                        index += 1
                        .CustomFont = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomLayout = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomTitle = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .CustomSize = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .Show = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .SymbolSize = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .NewColumn = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .ShowVertSpace = CInt(NumberParser2.ParseNumericText(items(index)))
                        index += 1
                        .VerticalSpace = CInt(NumberParser2.ParseNumericText(items(index)))
                        .RefLineLabel = ""
                    End With
                Next
                ' The label format is taken from the item right after the last symbol label. Any
                ' items beyond it are never read.
                index += 1
                LabelFormat.LoadFromText(items(index))
            End If
        End Sub
    End Structure
End Module
End Namespace
