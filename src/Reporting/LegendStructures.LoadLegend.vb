' Fills a legend settings structure from one delimited text record, or with fixed defaults when
' the record is short. LoadLegend splits the record with SeriesModule.SplitByString and, at eleven
' fields or fewer, ignores their contents and writes constants, sizing the entry order from ver
' and the text labels from maxNumGLab. Otherwise it walks the fields with one running index.
' Scalar settings come first. Then each of the four label kinds has a last-index value, a few
' settings for the whole kind and a fixed run of fields per entry. CheckEntryCount runs before
' each variable-length block, so a count too large for the rest of the record fails before any
' array is sized for it.
Namespace Reporting
Partial Module LegendStructures
    Partial Public Structure LegendType

        ''' <summary>
        ''' Rejects a last-entry index whose entries could not fit in the fields after position
        ''' index, counting one field per entry. Fields index+1 through fields.Length-1 remain, so
        ''' the room left is fields.Length-1-index, and lastEntry+1 entries must fit in it. Example:
        ''' with 50 fields and index 40 the room is 9, so lastEntry 9 asks for 10 entries and
        ''' throws, while lastEntry 8 passes. The Long arithmetic keeps lastEntry = Integer.MaxValue
        ''' from overflowing. A negative lastEntry skips the check. Passing is only a lower bound,
        ''' so a short record can still throw the same exception at a later read.
        ''' </summary>
        Private Shared Sub CheckEntryCount(ByVal lastEntry As Integer, ByVal index As Integer, ByVal fields() As String)
            ' every entry takes at least one field of the record
            If lastEntry >= 0 AndAlso CLng(lastEntry) + 1 > CLng(fields.Length) - 1 - index Then
                Throw New IndexOutOfRangeException()
            End If
        End Sub

        ''' <summary>
        ''' Overwrites this structure's legend settings from s. The parameter ver matters only in
        ''' the default branch, where it becomes the last EntryOrder index, and maxNumGLab likewise
        ''' only sets NumTLab there. Settings are assigned as they are read. An exception partway
        ''' therefore leaves earlier settings replaced and later ones unchanged, apart from Margin
        ''' and MarginInside, which are reset first. Because LegendType is a structure, the call
        ''' changes only the instance it is made on.
        ''' </summary>
        Friend Sub LoadLegend(ByVal ver As Integer, ByVal s As String, Optional ByVal maxNumGLab As Integer = 17)

            ' fields starts as a one-element array and is passed to SplitByString; every read
            ' below takes its value from fields after that call.
            Dim fields() As String = {"|"}

            ' count only selects the branch: the parsing branch never compares index against it,
            ' and fields after the last symbol label are left unread.
            Dim count As Integer = SeriesModule.SplitByString(s, GlobalSettings.LocalizedTextFortyFour, fields)

            ' Both arrays get indexes 0 to 3 and are zero-filled here, before either branch runs,
            ' so they are reset whichever path is taken.
            ReDim Margin(3)
            ReDim MarginInside(3)

            ' A record of eleven fields or fewer is treated as having no legend settings. None of
            ' its fields is read, and the values below come only from constants and the two
            ' parameters.
            If count <= 11 Then

                ' default settings for version 5.0 and before

                Version = 0
                Active = 0
                ActiveOnlyIfMultiGroups = 1
                NumColumns = 0
                EntryDirection = 0
                ' ver is used as a last index, so EntryOrder holds ver+1 entries in identity
                ' order; ver = 3 gives {0, 1, 2, 3}.
                NumEntryOrder = ver
                ReDim EntryOrder(NumEntryOrder)
                Dim order As Integer
                For order = 0 To NumEntryOrder
                    EntryOrder(order) = order
                Next order
                ' These settings are reset by parsing an empty string rather than by assigning
                ' their fields one by one.
                Label.Parse("")
                Label2.Parse("")
                Frame.Parse("")
                ' Only Active is reset here, so the other FrameAddEnds settings keep their prior
                ' values, whereas the parsing branch replaces them all through Deserialize.
                FrameAddEnds.Active = 0
                Fill.Parse("")
                GLabColorSource = 0
                GLabWidthSource = 0
                ' NumGLab is a last index, not a count, so 101 group labels and 101 GroupOrder
                ' slots are created, and the loop fills GroupOrder in identity order.
                NumGLab = 100
                ReDim GroupLabels(NumGLab)
                ReDim GroupOrder(NumGLab)
                GLabSymDisplayType = 0
                GLabUseActualSymSize = 0
                GLabLineDisplayType = 0
                GLabLineSymSource = 0
                VertSpacingType = 0
                Dim i As Integer
                For i = 0 To NumGLab
                    GroupOrder(i) = i
                    With GroupLabels(i)
                        ' Each default text gets a running caption built from its index, so group
                        ' label 7 shows Text7.
                        .TxT.InitPlainText8(1, "Text" & i.ToString)
                        .Title.InitPlainText8(1)
                        .TxT.ApplyLayoutPreset(2)
                        .Title.ApplyLayoutPreset(2)
                        .SymbolSize = 100
                        .Show = 1
                        .Length = 20
                        .Width = 1
                        .CustomFont = 0
                        .CustomLabel = 0
                        .CustomLayout = 0
                        .CustomTitle = 0
                        .CustomSize = 0
                        .NewColumn = 0
                        .ShowVertSpace = 0
                        .VerticalSpace = 10
                    End With
                Next i
                TLabColorSource = 0
                TLabDisplayAsSquares = 0
                TLabUseActualSymSize = 1
                TLabWidthSource = 0
                ' The text-label count comes from the caller: with the default maxNumGLab of 17
                ' there are 18 text labels, indexes 0 to 17.
                NumTLab = maxNumGLab
                ReDim TextLabels(NumTLab)
                For i = 0 To NumTLab
                    With TextLabels(i)
                        .TxT.InitPlainText8(1, "Text" & i.ToString)
                        .Title.InitPlainText8(1)
                        .TxT.ApplyLayoutPreset(2)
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
                        ' Default text labels share DefaultCombiningText, whereas the parsing
                        ' branch copies CombiningText from the record verbatim.
                        .CombiningText = DefaultCombiningText
                        .ShowSymbols = 0
                        .SymbolSize = 100
                        .NewColumn = 0
                        .ShowVertSpace = 0
                        .VerticalSpace = 10
                    End With
                Next i
                VLabColorSource = 0
                VLabWidthSource = 0
                ' Value and symbol labels get a single entry each, index 0, because their last
                ' index is set to 0.
                NumVLab = 0
                ReDim ValueLabels2(NumVLab)
                For i = 0 To NumVLab
                    With ValueLabels2(i)
                        .TxT.InitPlainText8(1, "Text" & i.ToString)
                        ' Value labels differ from the other kinds in starting with a title text
                        ' of Title.
                        .Title.InitPlainText8(1, "Title")
                        .TxT.ApplyLayoutPreset(2)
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
                Next i
                SLabColorSource = 0
                SLabDisplayAsSquares = 0
                SLabUseActualSymSize = 0
                NumSLab = 0
                ReDim SymbolLabels(NumSLab)
                For i = 0 To NumSLab
                    With SymbolLabels(i)
                        .TxT.InitPlainText8(1, "Text" & i.ToString)
                        .Title.InitPlainText8(1)
                        .TxT.ApplyLayoutPreset(2)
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
                Next i
                ' Settings the parsing branch reads but this branch never assigns keep the values
                ' the structure already held. These include ShowFrame, ShowFill, GLabTextSource
                ' and every RefLineLabel.
                ShowGroups = 1
                Inside = 0
                NumGroups = 1
                Position = 0
                Width = 100
                Height = 500
                Transparency = 0
                ShiftH = 0
                ShiftV = 0
                ' Margins are written index 3 first, then 0, 1 and 2, matching the order in which
                ' the parsing branch reads them from the record.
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
            Else


                ' Index starts at zero and is raised before every read, so fields(0) is never read as
                ' a setting and Version comes from fields(1). Each read takes the next field in turn.
                ' Inserting, removing or reordering one read shifts every field after it, and
                ' existing records then load into the wrong settings.
                Dim index As Integer = 0

                index += 1
                Version = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Active = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                ActiveOnlyIfMultiGroups = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                EntryDirection = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                ' NumEntryOrder is a last index read from field 5, so NumEntryOrder+1 order fields
                ' follow it. With NumEntryOrder = 2 they are fields 6 to 8, and Fill is read from
                ' field 9.
                NumEntryOrder = CInt(NumberParser2.ParseNumericText(fields(index)))
                ' Checking before ReDim means an oversized count from a bad record throws
                ' IndexOutOfRangeException instead of first attempting an array of that size.
                CheckEntryCount(NumEntryOrder, index, fields)
                ReDim EntryOrder(NumEntryOrder)
                Dim order As Integer
                For order = 0 To NumEntryOrder
                    index += 1
                    EntryOrder(order) = CInt(NumberParser2.ParseNumericText(fields(index)))
                Next order
                index += 1
                ' Fill, frame, frame ends and both legend labels each occupy a single field, which
                ' their own Parse or Deserialize then decodes.
                Fill.Parse(fields(index))
                index += 1
                Frame.Parse(fields(index))
                index += 1
                FrameAddEnds.Deserialize(fields(index))
                index += 1
                Height = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Inside = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Label.Parse(fields(index))
                index += 1
                Label2.Parse(fields(index))
                index += 1
                MarginInsideBetweenColumns = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                MarginInsideBetweenSymText = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                ' The inner margins, and the outer margins after them, are stored in the order 3,
                ' 0, 1, 2.
                MarginInside(3) = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                MarginInside(0) = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                MarginInside(1) = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                MarginInside(2) = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Margin(3) = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Margin(0) = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Margin(1) = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Margin(2) = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                MarginBetweenRowSections = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                NumGroups = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                NumColumns = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Order = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Position = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                ShiftH = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                ShiftV = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                ShowFrame = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                ShowFill = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                ShowGroups = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                SpacingAfter = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                SpacingBefore = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Transparency = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                Width = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                GLabColorSource = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                GLabWidthSource = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                ' NumGLab is read here, but six more settings follow before the group entries
                ' start. The check below therefore measures the room left from VertSpacingType,
                ' the last of them.
                NumGLab = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                GLabTextSource = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                GLabSymDisplayType = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                GLabUseActualSymSize = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                GLabLineDisplayType = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                GLabLineSymSource = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                VertSpacingType = CInt(NumberParser2.ParseNumericText(fields(index)))
                ' Each group entry consumes 15 fields: two texts, twelve numbers and its
                ' GroupOrder value. NumGLab = 1 thus needs 30 fields after VertSpacingType, though
                ' this check only demands 2.
                CheckEntryCount(NumGLab, index, fields)
                ReDim GroupLabels(NumGLab)
                ReDim GroupOrder(NumGLab)
                Dim i As Integer
                For i = 0 To NumGLab
                    index += 1
                    GroupLabels(i).TxT.Parse(fields(index))
                    index += 1
                    GroupLabels(i).Title.Parse(fields(index))
                    index += 1
                    GroupLabels(i).CustomFont = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).CustomLabel = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).CustomLayout = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).CustomTitle = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).CustomSize = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).Show = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).Length = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).Width = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).SymbolSize = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).NewColumn = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).ShowVertSpace = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    GroupLabels(i).VerticalSpace = CInt(NumberParser2.ParseNumericText(fields(index)))
                    ' Group labels do not store RefLineLabel. It is cleared without consuming a
                    ' field, so the index does not advance here.
                    GroupLabels(i).RefLineLabel = ""
                    index += 1
                    ' GroupOrder is interleaved as the last field of each group entry rather than
                    ' stored as a separate block after the labels.
                    GroupOrder(i) = CInt(NumberParser2.ParseNumericText(fields(index)))
                Next i
                index += 1
                ' NumTLab comes from the record here, so maxNumGLab has no effect in this branch.
                NumTLab = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                TLabColorSource = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                TLabDisplayAsSquares = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                TLabUseActualSymSize = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                TLabWidthSource = CInt(NumberParser2.ParseNumericText(fields(index)))
                ' Text entries take 18 fields each, the most of the four kinds, so this check is
                ' loosest here.
                CheckEntryCount(NumTLab, index, fields)
                ReDim TextLabels(NumTLab)
                For i = 0 To NumTLab
                    index += 1
                    TextLabels(i).TxT.Parse(fields(index))
                    index += 1
                    TextLabels(i).Title.Parse(fields(index))
                    index += 1
                    TextLabels(i).CustomFont = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).CustomLayout = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).CustomTitle = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).CustomLength = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).CustomWidth = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).Length = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).Show = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).ShowByGroups = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).LabelOrder = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ' CombiningText is kept as the raw field text, with no numeric or Parse step,
                    ' so it keeps whatever text the field holds.
                    TextLabels(i).CombiningText = fields(index)
                    index += 1
                    TextLabels(i).ShowSymbols = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).Width = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).SymbolSize = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).NewColumn = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).ShowVertSpace = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    TextLabels(i).VerticalSpace = CInt(NumberParser2.ParseNumericText(fields(index)))
                    TextLabels(i).RefLineLabel = ""
                Next i
                index += 1
                NumVLab = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                VLabColorSource = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                VLabWidthSource = CInt(NumberParser2.ParseNumericText(fields(index)))
                ' Value entries take 14 fields each, one of them a raw text for RefLineLabel.
                CheckEntryCount(NumVLab, index, fields)
                ReDim ValueLabels2(NumVLab)
                For i = 0 To NumVLab
                    index += 1
                    ValueLabels2(i).TxT.Parse(fields(index))
                    index += 1
                    ValueLabels2(i).Title.Parse(fields(index))
                    index += 1
                    ValueLabels2(i).CustomFont = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ValueLabels2(i).CustomLayout = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ValueLabels2(i).CustomTitle = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ValueLabels2(i).CustomLength = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ValueLabels2(i).CustomWidth = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ValueLabels2(i).Length = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ValueLabels2(i).Show = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ValueLabels2(i).Width = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ' Value labels are the only kind whose RefLineLabel comes from the record, and
                    ' the field is taken verbatim.
                    ValueLabels2(i).RefLineLabel = fields(index)
                    index += 1
                    ValueLabels2(i).NewColumn = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ValueLabels2(i).ShowVertSpace = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    ValueLabels2(i).VerticalSpace = CInt(NumberParser2.ParseNumericText(fields(index)))
                Next i
                index += 1
                NumSLab = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                SLabColorSource = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                SLabDisplayAsSquares = CInt(NumberParser2.ParseNumericText(fields(index)))
                index += 1
                SLabUseActualSymSize = CInt(NumberParser2.ParseNumericText(fields(index)))
                ' Symbol entries take 11 fields each, and the last symbol entry's VerticalSpace is
                ' the final field this method reads.
                CheckEntryCount(NumSLab, index, fields)
                ReDim SymbolLabels(NumSLab)
                For i = 0 To NumSLab
                    index += 1
                    SymbolLabels(i).TxT.Parse(fields(index))
                    index += 1
                    SymbolLabels(i).Title.Parse(fields(index))
                    index += 1
                    SymbolLabels(i).CustomFont = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    SymbolLabels(i).CustomLayout = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    SymbolLabels(i).CustomTitle = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    SymbolLabels(i).CustomSize = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    SymbolLabels(i).Show = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    SymbolLabels(i).SymbolSize = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    SymbolLabels(i).NewColumn = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    SymbolLabels(i).ShowVertSpace = CInt(NumberParser2.ParseNumericText(fields(index)))
                    index += 1
                    SymbolLabels(i).VerticalSpace = CInt(NumberParser2.ParseNumericText(fields(index)))
                    ' As for group and text labels, RefLineLabel is cleared here without reading a
                    ' field, so value labels remain the only kind that keeps one from the record.
                    SymbolLabels(i).RefLineLabel = ""
                Next i

            End If

        End Sub

    End Structure

End Module
End Namespace
