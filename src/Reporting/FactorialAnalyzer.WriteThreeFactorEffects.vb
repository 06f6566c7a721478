' Writes report sections for a two-level factorial design from the coded design matrix, the
' observations, the factor labels and report state held on the partial class.
' WriteThreeFactorEffects visits each set of three distinct factors, averages the observations in
' the eight level combinations and writes one table per set. WriteDesignSummary writes the
' response, the sample and replicate counts and each factor's levels. Both write through
' AutoReportModule into CurrentCell and end each block with ApplyKeepTogetherLayout, so the order
' in which they are called sets the order of sections.
Namespace Reporting
Partial Friend NotInheritable Class FactorialAnalyzer
    Private Sub WriteThreeFactorEffects()

        ' With fewer than three factors there is no triple to report, so nothing is written.
        If FactorCount < 3 Then
            Exit Sub
        End If

        ' Slots 1 to 3 hold the names of the current three factors; slot 0 is not used here.
        RowLabels = New String(3) {}

        ' The loop bounds keep PatternIndex < ColorIndex < DecimalPlaces, so each set of three is
        ' visited once. With FactorCount = 4 the sets are (1,2,3), (1,2,4), (1,3,4) and (2,3,4),
        ' giving at most four tables.
        For PatternIndex = 1 To FactorCount - 1

            ' Cancellation is checked once per value of the first factor, not per table.
            ChartHelpers.PollForCancel()
            RowLabels(1) = _
                ProcDataHelpers.GetVarDisplayName(ColumnFactors(PatternIndex), Left, 0)

            For ColorIndex = PatternIndex + 1 To FactorCount

                RowLabels(2) = _
                    ProcDataHelpers.GetVarDisplayName(ColumnFactors(ColorIndex), Left, 0)

                For DecimalPlaces = ColorIndex + 1 To FactorCount

                    RowLabels(3) = _
                        ProcDataHelpers.GetVarDisplayName(ColumnFactors(DecimalPlaces), Left, 0)

                    ' The arrays are reallocated for every triple, so the sums and counts start at
                    ' zero. Index 0 of each dimension is the -1 level and index 1 is the other
                    ' level.
                    CubeValues = New Double(1, 1, 1) {}
                    CellGrid = New Integer(1, 1, 1) {}

                    For SampleIndex = 1 To SampleCount

                        ' Only a coded value of exactly -1 maps to index 0. Any other value,
                        ' including 0, counts as the high level.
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

                        If _designMatrix(SampleIndex, DecimalPlaces) = -1 Then
                            Precision = 0
                        Else
                            Precision = 1
                        End If

                        ' A sample coded (-1, +1, -1) adds its observation to cell (0,1,0), and
                        ' its count there rises by one.
                        CubeValues(FooterHeight, ColumnBit, Precision) = _
                            CubeValues(FooterHeight, ColumnBit, Precision) + _
                            _observations(SampleIndex)


                        CellGrid(FooterHeight, ColumnBit, Precision) = _
                           CellGrid(FooterHeight, ColumnBit, Precision) + 1
                    Next SampleIndex

                    ' ColorRed is reset and passed to all eight calls, and the table is written
                    ' only if it is still 0 afterwards.
                    ColorRed = 0
                    ' The arguments give the levels of the first, second and third factor. The
                    ' result names do not follow the cell: BarWidth receives (0,0,0), Padding
                    ' (1,0,0), and so on through XMinimum (1,1,1).
                    TextUtilities.ComputeCellAverage3D(0, 0, 0, CubeValues, CellGrid, ColorRed, BarWidth)
                    TextUtilities.ComputeCellAverage3D(1, 0, 0, CubeValues, CellGrid, ColorRed, Padding)
                    TextUtilities.ComputeCellAverage3D(0, 1, 0, CubeValues, CellGrid, ColorRed, ZMaximum)
                    TextUtilities.ComputeCellAverage3D(1, 1, 0, CubeValues, CellGrid, ColorRed, ZMinimum)
                    TextUtilities.ComputeCellAverage3D(0, 0, 1, CubeValues, CellGrid, ColorRed, YMaximum)
                    TextUtilities.ComputeCellAverage3D(1, 0, 1, CubeValues, CellGrid, ColorRed, YMinimum)
                    TextUtilities.ComputeCellAverage3D(0, 1, 1, CubeValues, CellGrid, ColorRed, XMaximum)
                    TextUtilities.ComputeCellAverage3D(1, 1, 1, CubeValues, CellGrid, ColorRed, XMinimum)

                    If ColorRed = 0 Then

                        ' The title names the second factor, then the first, then the third, then
                        ' the response.
                        AutoReportModule.SetReportTitleOnly(PageTitles(11) & RowLabels(2) & _
                            StringTable.ReadString(536190) & RowLabels(1) & _
                            StringTable.ReadString(536190) & RowLabels(3) & _
                            StringTable.ReadString(938334) & _
                            ProcDataHelpers.GetVarDisplayName(LeftFactors(1), Left, 0), 0, CurrentCell)

                        AutoReportModule.WriteSectionList(1, 11, FirstSectionFlags, _sectionLists)

                        AutoReportModule.ApplyRulerJustifications(Rulers(6), CurrentCell)

                        ' The four header rows are the first factor's name, its two levels each
                        ' spanning two columns, and the third factor's name. Last comes a row with
                        ' the second factor's name in the corner and the third factor's levels in
                        ' the order 1, 2, 1, 2.
                        AutoReportModule.Invoke("", 0, RowLabels(1), 0, RowLabels(1), 0, RowLabels(1), 0, RowLabels(1), 0, CurrentCell)

                        AutoReportModule.Invoke("", 0, LabelTable(PatternIndex, 1), 0, LabelTable(PatternIndex, 1), 0, LabelTable(PatternIndex, 2), 0, LabelTable(PatternIndex, 2), 0, CurrentCell)

                        AutoReportModule.Invoke("", 0, RowLabels(3), 0, RowLabels(3), 0, RowLabels(3), 0, RowLabels(3), 0, CurrentCell)

                        AutoReportModule.Invoke(RowLabels(2), 0, LabelTable(DecimalPlaces, 1), 0, LabelTable(DecimalPlaces, 2), 0, LabelTable(DecimalPlaces, 1), 0, LabelTable(DecimalPlaces, 2), 0, CurrentCell)

                        ' Each data row is one level of the second factor. Its columns are
                        ' first-low/third-low, first-low/third-high, first-high/third-low and
                        ' first-high/third-high, which is why the cell values appear out of their
                        ' call order.
                        AutoReportModule.AppendValues(LabelTable(ColorIndex, 1), 0, ListSamples.FormatNumberValue(BarWidth, Footnote), Precision2, ListSamples.FormatNumberValue(YMaximum, Footnote), Precision2, ListSamples.FormatNumberValue(Padding, Footnote), Precision2, ListSamples.FormatNumberValue(YMinimum, Footnote), Precision2, CurrentCell, "", 0)

                        AutoReportModule.AppendValues(LabelTable(ColorIndex, 2), 0, ListSamples.FormatNumberValue(ZMaximum, Footnote), Precision2, ListSamples.FormatNumberValue(XMaximum, Footnote), Precision2, ListSamples.FormatNumberValue(ZMinimum, Footnote), Precision2, ListSamples.FormatNumberValue(XMinimum, Footnote), Precision2, CurrentCell, "", 0)


                        ' This block uses BlockKind.Default2, while the summary below uses
                        ' BlockKind.Standard.
                        AutoReportModule.ApplyKeepTogetherLayout(CurrentCell, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double,
                                                                  1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
                    End If

                Next DecimalPlaces

            Next ColorIndex

        Next PatternIndex

    End Sub


    Private Sub WriteDesignSummary()

        ' Write the Title
        AutoReportModule.SetReportTitleOnly(PageTitles(12), 0, CurrentCell)
        AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(1055923), 0, CurrentCell)

        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(601305), 0, ProcDataHelpers.GetVarDisplayName(LeftFactors(1), Left, 0), 0, CurrentCell, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(123747), 0, CStr(SampleCount), 0, CurrentCell, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1055944), 0, CStr(ReplicateCount), 0, CurrentCell, 3)


        ' A positive DisplayMode adds a line naming LevelFactors(1) and a line listing the first
        ' ModelOrder entries of TempValues. Otherwise a single fixed text is written.
        If DisplayMode > 0 Then

            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1055236), 0, ProcDataHelpers.GetVarDisplayName(LevelFactors(1), Left, 0), 0, CurrentCell, 3)

            _reportText = ""
            ' The separator goes only between entries: ModelOrder 3 gives T1, separator, T2,
            ' separator, T3. ModelOrder 0 leaves the text empty.
            For StartOffset = 1 To ModelOrder
                _reportText = _reportText & TempValues(StartOffset)
                If StartOffset < ModelOrder Then
                    _reportText = _reportText & StringTable.ReadString(193492)
                End If
            Next StartOffset

            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1055955), 0, _reportText, 0, CurrentCell, 3)
        Else
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1055236), 0, StringTable.ReadString(167297), 0, CurrentCell, 3)
        End If

        AutoReportModule.Invoke(StringTable.ReadString(843851), 0, StringTable.ReadString(843851), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(825938), 0, CurrentCell)
        AutoReportModule.Invoke(StringTable.ReadString(66319), 0, StringTable.ReadString(397575), 0, StringTable.ReadString(1055982), 0, StringTable.ReadString(1055989), 0, CurrentCell)


        For CharIndex = 1 To FactorCount

            ' Chr(CharIndex + 64) turns factor 1 into "A" and factor 2 into "B", so the factor
            ' labels run alphabetically.
            DefaultFormat = Chr(CharIndex + 64) & StringTable.ReadString(37525) & CharIndex & StringTable.ReadString(37224)
            AutoReportModule.AppendValues(DefaultFormat, 0, ProcDataHelpers.GetVarDisplayName(ColumnFactors(CharIndex), Left, 0), 0, LabelTable(CharIndex, 1), 0, LabelTable(CharIndex, 2), 0, CurrentCell, "", 0)

        Next CharIndex

        AutoReportModule.ApplyKeepTogetherLayout(CurrentCell, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Standard, ZENDEZO.Enums._Precision.Double,
                                           1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

End Class
End Namespace
