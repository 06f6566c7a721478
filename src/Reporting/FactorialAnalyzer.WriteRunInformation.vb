' Builds the run-information block of a factorial report and writes it through AutoReportModule at
' CurrentCell. It writes a title and subtitle, then a run summary. If there are effects, it writes
' the category labels and a letter key for the groups and effects. If DisplayMode is positive, it
' writes the level codes grouped by length. Every text line is built in the shared _reportText
' buffer, which is cleared after each write. The whole block is then given keep-together layout.
Namespace Reporting
    Partial Friend NotInheritable Class FactorialAnalyzer

        Private Sub WriteRunInformation()
            AutoReportModule.SetReportTitleOnly(PageTitles(12), 0, CurrentCell)
            AutoReportModule.SetTableSubTitleIndexed(PageTitles(7), 0, CurrentCell)
            AutoReportModule.WriteSectionList(1, 7, FirstSectionFlags, _sectionLists)

            ' 2 ^ EffectCount gives the number of runs, so 3 effects give 8.
            _reportText = Trim(CStr(ReplicateCount)) & StringTable.ReadString(244237) & 2 ^ EffectCount & StringTable.ReadString(1055537) & FactorCount & StringTable.ReadString(1055570)
            If ModelOrder = 1 Then
                _reportText &= StringTable.ReadString(201514)
            Else
                ' Any ModelOrder other than 1 lands here. The per-block figure is SampleCount /
                ' ModelOrder / ReplicateCount, so 48 samples, order 2 and 3 replicates give 8.
                _reportText = _reportText & StringTable.ReadString(534106) & ModelOrder & StringTable.ReadString(1055587) & SampleCount / ModelOrder / ReplicateCount & StringTable.ReadString(1055610)
            End If
            AutoReportModule.WriteTextLine(_reportText, 0, CurrentCell, False, "", StringTable.ReadString(50523), 0)
            _reportText = ""

            If EffectCount > 0 Then
                AutoReportModule.WriteCell(PageTitles(8), 0, CurrentCell, ListCount + 1, True, True, "", StringTable.ReadString(50523), 0)
                AutoReportModule.WriteSectionList(1, 8, FirstSectionFlags, _sectionLists)

                _reportText = StringTable.ReadString(1055623)
                ' A separator goes between labels but not after the last one. A ListCount of 0
                ' leaves only the leading text.
                For CharCode = 1 To ListCount
                    _reportText &= CategoryLabels(CharCode)
                    If CharCode < ListCount Then _reportText &= StringTable.ReadString(566560)
                Next
                AutoReportModule.WriteTextLine(_reportText, 0, CurrentCell, False, "", StringTable.ReadString(241810), 2)
                _reportText = ""

                AutoReportModule.WriteCell(PageTitles(9), 0, CurrentCell, 1, True, True, "", StringTable.ReadString(50523), 0)
                AutoReportModule.WriteSectionList(1, 9, FirstSectionFlags, _sectionLists)

                _reportText = StringTable.ReadString(1055632)
                ' Groups are lettered from "A" because Chr(1 + 64) is "A" and Chr(2 + 64) is "B".
                For CharCode = 1 To GroupIndex
                    _reportText = _reportText & Chr(CharCode + 64) & StringTable.ReadString(50523)
                Next
                _reportText &= StringTable.ReadString(1055689)
                AutoReportModule.WriteTextLine(_reportText, 0, CurrentCell, False, "", StringTable.ReadString(50523), 0)
                AutoReportModule.WriteTextLine(StringTable.ReadString(1055694), 0, CurrentCell, False, "", StringTable.ReadString(50523), 0)
                _reportText = ""
                For CharIndex2 = 1 To EffectCount
                    ' Effect letters continue after the group letters, so with GroupIndex 2 the
                    ' first effect is "C". Each label loses its last character, which means every
                    ' label must be non-empty or Strings.Left gets a negative length and throws.
                    _reportText = _reportText & Chr(GroupIndex + 64 + CharIndex2) & StringTable.ReadString(241810) & Strings.Left(Labels(CharIndex2), Len(Labels(CharIndex2)) - 1) & StringTable.ReadString(50523)
                Next
                AutoReportModule.WriteTextLine(_reportText, 0, CurrentCell, False, "", StringTable.ReadString(50523), 0)
            End If

            If DisplayMode > 0 Then
                AutoReportModule.WriteCell(StringTable.ReadString(1055866), 0, CurrentCell, 1, True, True, "", StringTable.ReadString(50523), 0)
                If MinRows > 0 Then
                    ' Index 0 is unused because the loops below run from 1. LegendPosition ends up
                    ' as the length of the longest code.
                    ReDim Footers(MinRows)
                    LegendPosition = 0
                    For StartOffset = 1 To MinRows
                        Footers(StartOffset) = _levelCodes(RowOrder(StartOffset))
                        SymbolIndex = Len(Footers(StartOffset))
                        If SymbolIndex > LegendPosition Then LegendPosition = SymbolIndex
                    Next
                    ' After the ordinal sort, the nested loops output codes grouped by length,
                    ' shortest first. For example, "b", "ab" and "a" come out as "a", "b", "ab".
                    ArraySorter.SortStringsOrdinal(MinRows, Footers)
                    _reportText = ""
                    For CharIndex2 = 1 To LegendPosition
                        For StartOffset = 1 To MinRows
                            If Len(Footers(StartOffset)) = CharIndex2 Then _reportText = _reportText & Footers(StartOffset) & StringTable.ReadString(50523)
                        Next
                    Next
                    ' Footers is only scratch space for this block and is released once the codes
                    ' are written.
                    Footers = Nothing
                    AutoReportModule.WriteTextLine(_reportText, 0, CurrentCell, False, "", StringTable.ReadString(50523), 0)
                    _reportText = ""
                End If
            End If

            ' This layout call applies to every line written above starting from CurrentCell.
            AutoReportModule.ApplyKeepTogetherLayout(CurrentCell, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Normal, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
