' Builds one two-way table for every pair of design factors. For each pair it collects the
' observations into a 2x2 grid of sums and counts, averages each cell, and writes the cell means,
' differences and margins as a report block. The pair loops, the grid rebuilding and the report
' calls all share class-level fields such as CurrentCell, Footnote and Precision2. Each block is
' emitted only if the four cell averages leave the ColorRed flag at 0.
Namespace Reporting
    Partial Friend NotInheritable Class FactorialAnalyzer

        Private Sub WriteTwoFactorEffects()
            RowLabels = New String(2) {}
            CountMatrix = New Integer(1, 1) {}
            SumMatrix = New Double(1, 1) {}

            ' Pairs are taken with PatternIndex < ColorIndex, so each unordered pair appears once.
            ' With four factors that gives six tables.
            For PatternIndex = 1 To FactorCount - 1
                ChartHelpers.PollForCancel()
                RowLabels(1) = ProcDataHelpers.GetVarDisplayName(ColumnFactors(PatternIndex), Left, 0)

                For ColorIndex = PatternIndex + 1 To FactorCount
                    RowLabels(2) = ProcDataHelpers.GetVarDisplayName(ColumnFactors(ColorIndex), Left, 0)
                    ' The grids are rebuilt for each pair. Without this, sums and counts from
                    ' earlier pairs would leak into later tables.
                    SumMatrix = New Double(1, 1) {}
                    CountMatrix = New Integer(1, 1) {}

                    For SampleIndex = 1 To SampleCount
                        ' Any design value other than -1 counts as the high level, bit 1. That
                        ' includes 0.
                        If _designMatrix(SampleIndex, PatternIndex) = -1 Then
                            FooterHeight = 0
                        Else
                            FooterHeight = 1
                        End If
                        If _designMatrix(SampleIndex, ColorIndex) = -1 Then
                            ColumnBit = 0
                        Else
                            ColumnBit = 1
                        End If
                        ' The row index comes from the PatternIndex factor and the column index
                        ' from the ColorIndex factor. Every sample lands in exactly one cell.
                        SumMatrix(FooterHeight, ColumnBit) = SumMatrix(FooterHeight, ColumnBit) + _observations(SampleIndex)
                        CountMatrix(FooterHeight, ColumnBit) = CountMatrix(FooterHeight, ColumnBit) + 1
                    Next

                    ' ColorRed is reset before the four averaging calls. The table is written
                    ' below only if it is still 0 afterwards.
                    ColorRed = 0
                    TextUtilities.ComputeCellAverage2D(0, 0, SumMatrix, CountMatrix, ColorRed, ValueA)
                    TextUtilities.ComputeCellAverage2D(1, 0, SumMatrix, CountMatrix, ColorRed, Rotation)
                    TextUtilities.ComputeCellAverage2D(0, 1, SumMatrix, CountMatrix, ColorRed, ValueC)
                    TextUtilities.ComputeCellAverage2D(1, 1, SumMatrix, CountMatrix, ColorRed, ValueD)

                    If ColorRed = 0 Then
                        ' The title combines both factor names and the display name of
                        ' LeftFactors(1).
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(845515) & RowLabels(2) & StringTable.ReadString(536190) & RowLabels(1) & StringTable.ReadString(938334) & ProcDataHelpers.GetVarDisplayName(LeftFactors(1), Left, 0), 0, CurrentCell)
                        AutoReportModule.ApplyRulerJustifications(Rulers(6), CurrentCell)
                        AutoReportModule.Invoke("", 0, RowLabels(1), 0, RowLabels(1), 0, "", 0, "", 0, CurrentCell)
                        ' The header row lists the two PatternIndex levels, then the difference
                        ' and mean column labels.
                        AutoReportModule.Invoke(RowLabels(2), 0, LabelTable(PatternIndex, 1), 0, LabelTable(PatternIndex, 2), 0, StringTable.ReadString(825506), 0, StringTable.ReadString(680633), 0, CurrentCell)

                        ' ValueA is cell (0,0) and Rotation is cell (1,0). This row holds the low
                        ' ColorIndex level, the PatternIndex effect within that level, and the row
                        ' mean.
                        AutoReportModule.AppendValues(LabelTable(ColorIndex, 1), 0,
                            ListSamples.FormatNumberValue(ValueA, Footnote), Precision2,
                            ListSamples.FormatNumberValue(Rotation, Footnote), Precision2,
                            ListSamples.FormatNumberValue(Rotation - ValueA, Footnote), Precision2,
                            ListSamples.FormatNumberValue((ValueA + Rotation) / 2, Footnote), Precision2,
                            CurrentCell, "", 0)

                        AutoReportModule.AppendValues(LabelTable(ColorIndex, 2), 0,
                            ListSamples.FormatNumberValue(ValueC, Footnote), Precision2,
                            ListSamples.FormatNumberValue(ValueD, Footnote), Precision2,
                            ListSamples.FormatNumberValue(ValueD - ValueC, Footnote), Precision2,
                            ListSamples.FormatNumberValue((ValueC + ValueD) / 2, Footnote), Precision2,
                            CurrentCell, "", 0)

                        ' The difference row holds the ColorIndex effect at each PatternIndex
                        ' level and the interaction, which is half the change in the PatternIndex
                        ' effect. With A=10, Rotation=14, C=12, D=20, the interaction is
                        ' ((20-12)-(14-10))/2 = 2 and the ColorIndex main effect is 16-12 = 4.
                        AutoReportModule.AppendValues(StringTable.ReadString(825506), 0,
                            ListSamples.FormatNumberValue(ValueC - ValueA, Footnote), Precision2,
                            ListSamples.FormatNumberValue(ValueD - Rotation, Footnote), Precision2,
                            ListSamples.FormatNumberValue((ValueD - ValueC - (Rotation - ValueA)) / 2, Footnote), Precision2,
                            ListSamples.FormatNumberValue((ValueC + ValueD) / 2 - (ValueA + Rotation) / 2, Footnote), Precision2,
                            CurrentCell, "", 0)

                        ' The mean row holds the column means, the PatternIndex main effect and
                        ' the grand mean. For the same numbers these are 11, 17, 6 and 14.
                        AutoReportModule.AppendValues(StringTable.ReadString(680633), 0,
                            ListSamples.FormatNumberValue((ValueA + ValueC) / 2, Footnote), Precision2,
                            ListSamples.FormatNumberValue((Rotation + ValueD) / 2, Footnote), Precision2,
                            ListSamples.FormatNumberValue((Rotation + ValueD) / 2 - (ValueA + ValueC) / 2, Footnote), Precision2,
                            ListSamples.FormatNumberValue((ValueA + ValueC + Rotation + ValueD) / 4, Footnote), Precision2,
                            CurrentCell, "", 0)

                        ' Lays out the finished block, which holds a header row and four data
                        ' rows, as one unit.
                        AutoReportModule.ApplyKeepTogetherLayout(CurrentCell, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                    End If
                Next
            Next
        End Sub
    End Class
End Namespace
