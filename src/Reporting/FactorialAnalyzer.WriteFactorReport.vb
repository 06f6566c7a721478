' Writes three report tables for a factorial analysis into the report output at CurrentCell. Each
' method follows the same order: set a title, write its section list, apply a ruler, emit header
' rows, append rows, then close the block with an identical keep-together layout.
' WriteFactorReport builds one label per level column from level codes joined with category
' labels. The other two print the grand mean with its standard error, then per-column X, Y and
' source values with one shared effect standard error: one table is ranked by absolute source
' value, the other is in column order.
Namespace Reporting
    Partial Friend NotInheritable Class FactorialAnalyzer

        Private Sub WriteFactorReport()
            AutoReportModule.SetReportTitleOnly(PageTitles(3), 0, CurrentCell)
            AutoReportModule.WriteSectionList(1, 3, FirstSectionFlags, _sectionLists)
            AutoReportModule.ApplyRulerJustifications(Rulers(5), CurrentCell)
            ' Two header rows are written before any data row, and the AppendValues calls below
            ' fill the columns they set up.
            AutoReportModule.Invoke(StringTable.ReadString(825464), 0, StringTable.ReadString(980053), 0, CurrentCell)
            AutoReportModule.Invoke(StringTable.ReadString(834490), 0, StringTable.ReadString(1055037), 0, CurrentCell)
            ' A ChartType of 100 is replaced by FactorCount, which then caps the length of
            ' candidate labels below.
            If ChartType = 100 Then
                ChartType = FactorCount
            End If
            ReDim _factorLabels(LevelColumnCount)
            ' Headers holds the level code in slot 1 plus at most one candidate per list entry,
            ' hence ListCount + 1 slots.
            ReDim Headers(ListCount + 1)
            Dimension = 6
            ' TextAlign counts the filled Headers slots for the current column and starts at 1
            ' because the level code is stored first.
            For CharIndex2 = 1 To LevelColumnCount
                TextAlign = 1
                Headers(1) = _levelCodes(CharIndex2)
                For ShadowOffset = 1 To ListCount
                    Candidate = CategoryLabels(ShadowOffset) & _levelCodes(CharIndex2)
                    TextUtilities.EncodeRotatedText(Candidate)
                    ' Candidates longer than ChartType, or equal to the bare level code, are
                    ' dropped, so the code is not listed twice.
                    If Len(Candidate) <= ChartType And Not (Candidate = _levelCodes(CharIndex2)) Then
                        TextAlign = TextAlign + 1
                        Headers(TextAlign) = Candidate
                    End If
                Next
                If TextAlign = 0 Then
                    _factorLabels(CharIndex2) = ""
                ElseIf TextAlign = 1 Then
                    ' With no accepted candidate, the label is the level code alone, whatever its
                    ' length.
                    _factorLabels(CharIndex2) = Headers(TextAlign)
                Else
                    ' Several entries are joined shortest first, with ties kept in insertion
                    ' order, and RepeatCount keeps the separator off the first one. Entries longer
                    ' than ChartType, a long level code included, are left out. Example: code "AB"
                    ' with candidates "CAB" and "DAB" and ChartType 3 gives AB, CAB, DAB, joined
                    ' by the separator.
                    RepeatCount = 0
                    For LastVisible = 1 To ChartType
                        For FirstVisible = 1 To TextAlign
                            If Len(Headers(FirstVisible)) = LastVisible Then
                                RepeatCount = RepeatCount + 1
                                If RepeatCount = 1 Then
                                    _factorLabels(CharIndex2) = Headers(FirstVisible)
                                Else
                                    _factorLabels(CharIndex2) = _factorLabels(CharIndex2) & StringTable.ReadString(393449) & Headers(FirstVisible)
                                End If
                            End If
                        Next
                    Next
                End If
                ' When DisplayMode is positive, columns whose PointOrder is 1 are marked: an empty
                ' label becomes a standalone text, and any other label gets a suffix.
                If DisplayMode > 0 AndAlso PointOrder(CharIndex2) = 1 Then
                    If _factorLabels(CharIndex2) = "" Then
                        _factorLabels(CharIndex2) = StringTable.ReadString(826591)
                    Else
                        _factorLabels(CharIndex2) = _factorLabels(CharIndex2) & StringTable.ReadString(1055058)
                    End If
                End If
                AutoReportModule.AppendValues(CharIndex2, 0, _factorLabels(CharIndex2), 0, CurrentCell, "", 0)
            Next
            ' Closes the table as a keep-together block, using the same layout values in all three
            ' methods.
            AutoReportModule.ApplyKeepTogetherLayout(CurrentCell, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub WriteSummaryReport()
            ' The title joins the page title with the display name of the first left factor.
            AutoReportModule.SetReportTitleOnly(PageTitles(4) & StringTable.ReadString(50523) & ProcDataHelpers.GetVarDisplayName(LeftFactors(1), Left, 0), 0, CurrentCell)
            AutoReportModule.WriteSectionList(1, 4, FirstSectionFlags, _sectionLists)
            AutoReportModule.ApplyRulerJustifications(Rulers(4), CurrentCell)
            AutoReportModule.Invoke(StringTable.ReadString(825464), 0, StringTable.ReadString(825464), 0, "", 0, "", 0, StringTable.ReadString(869781), 0, StringTable.ReadString(130270), 0, CurrentCell)
            AutoReportModule.Invoke(StringTable.ReadString(834490), 0, StringTable.ReadString(66319), 0, StringTable.ReadString(1055073), 0, StringTable.ReadString(1055086), 0, StringTable.ReadString(825506), 0, StringTable.ReadString(294830), 0, CurrentCell)
            ' The grand mean's standard error is sqrt(residual variance / N), shown as 0 when
            ' there are no samples.
            If SampleCount > 0 Then
                _standardError = Math.Sqrt(_residualVariance / SampleCount)
            Else
                _standardError = 0
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(5922), 0, StringTable.ReadString(1055099), 0, "", 0, "", 0, ListSamples.FormatNumberValue(_grandMean, Footnote), Precision2, ListSamples.FormatNumberValue(_standardError, Footnote), Precision2, CurrentCell, "", 0)
            If _residualVariance > 0 Then
                ' Every effect row shares one standard error, sqrt(4 · variance / N), twice the
                ' mean's. For variance 2 and N 8, the mean's is 0.5 and the effect's is 1.0.
                _standardError = Math.Sqrt(4 * _residualVariance / SampleCount)
            Else
                _standardError = 0
            End If
            ReDim RowCounts(LevelColumnCount)
            ReDim Residuals(LevelColumnCount)
            For Alpha = 1 To LevelColumnCount
                ' Sorting absolute values keeps the sign from affecting the ranking.
                Residuals(Alpha) = Math.Abs(SourceValues(Alpha))
            Next
            ArraySorter.ArgSortDoubles(LevelColumnCount, Residuals, RowCounts)
            For Alpha = 1 To LevelColumnCount
                ' Indices are read from the last sorted slot back to the first. With an ascending
                ' sort, absolute values 3, 5, 1 give the row order 2, 1, 3, largest first.
                CharIndex2 = RowCounts(LevelColumnCount - Alpha + 1)
                ' CharIndex2 is set before BuildPageName runs, and _reportText is read right after
                ' it for the row label.
                BuildPageName()
                AutoReportModule.AppendValues(CStr(CharIndex2), 0, _reportText, 0, ListSamples.FormatNumberValue(XValues(CharIndex2), Footnote), Precision2, ListSamples.FormatNumberValue(YValues(CharIndex2), Footnote), Precision2, ListSamples.FormatNumberValue(SourceValues(CharIndex2), Footnote), Precision2, ListSamples.FormatNumberValue(_standardError, Footnote), Precision2, CurrentCell, "", 0)
            Next
            ' Both work arrays serve only this ordering, so they are reset once the rows are
            ' written.
            Array.Clear(Residuals, 0, Residuals.Length)
            Erase RowCounts
            AutoReportModule.ApplyKeepTogetherLayout(CurrentCell, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Produces the same table as WriteSummaryReport, but applies bold and underline after the
        ''' header rows and lists effect rows in plain column order instead of ranked.
        ''' </summary>
        Private Sub WriteThirdSection()
            AutoReportModule.SetReportTitleOnly(PageTitles(5) & ProcDataHelpers.GetVarDisplayName(LeftFactors(1), Left, 0), 0, CurrentCell)
            AutoReportModule.WriteSectionList(1, 5, FirstSectionFlags, _sectionLists)
            AutoReportModule.ApplyRulerJustifications(Rulers(4), CurrentCell)
            AutoReportModule.Invoke(StringTable.ReadString(825464), 0, StringTable.ReadString(825464), 0, "", 0, "", 0, StringTable.ReadString(869781), 0, StringTable.ReadString(130270), 0, CurrentCell)
            AutoReportModule.Invoke(StringTable.ReadString(834490), 0, StringTable.ReadString(66319), 0, StringTable.ReadString(1055073), 0, StringTable.ReadString(1055086), 0, StringTable.ReadString(825506), 0, StringTable.ReadString(294830), 0, CurrentCell)
            AutoReportModule.SetBoldAndUnderline(CurrentCell, 0, 0)
            If SampleCount > 0 Then
                _standardError = Math.Sqrt(_residualVariance / SampleCount)
            Else
                _standardError = 0
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(5922), 0, StringTable.ReadString(1055099), 0, "", 0, "", 0, ListSamples.FormatNumberValue(_grandMean, Footnote), Precision2, ListSamples.FormatNumberValue(_standardError, Footnote), Precision2, CurrentCell, "", 0)
            If _residualVariance > 0 Then
                _standardError = Math.Sqrt(4 * _residualVariance / SampleCount)
            Else
                _standardError = 0
            End If
            ' Rows follow column index order, with no sorting.
            For CharIndex2 = 1 To LevelColumnCount
                BuildPageName()
                AutoReportModule.AppendValues(CStr(CharIndex2), 0, _reportText, 0, ListSamples.FormatNumberValue(XValues(CharIndex2), Footnote), Precision2, ListSamples.FormatNumberValue(YValues(CharIndex2), Footnote), Precision2, ListSamples.FormatNumberValue(SourceValues(CharIndex2), Footnote), Precision2, ListSamples.FormatNumberValue(_standardError, Footnote), Precision2, CurrentCell, "", 0)
            Next
            AutoReportModule.ApplyKeepTogetherLayout(CurrentCell, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
