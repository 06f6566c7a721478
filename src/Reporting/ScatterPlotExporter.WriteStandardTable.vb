' Writes one report table for each pair of dimensions, listing every main and supplementary item
' with its two coordinates and derived ratio figures. WriteStandardTable first calls
' PrepareHeaders, which sets HalfRowCount, LabelRowCount and ParenthesisSuffix from AnalysisMode
' and GroupOrientation, and the row loops depend on those fields. For each pair, a header is
' written once, then each item is turned into ten cells through GeometryMath2.ComputeSectionRatios
' and appended. A footer and a keep-together layout, chosen by the table's position in the
' sequence, then close each table. All working values live in class-level fields shared by these
' steps.
Imports ZENDEZO

Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotExporter

    Private Sub WriteStandardTable()
        PrepareHeaders()

        ' MaxPanelRows becomes the smaller of the requested count and ComponentCount, so
        ' requesting 5 with 4 components gives 4.
        If MaxRequestedRows < ComponentCount Then
            MaxPanelRows = MaxRequestedRows
        Else
            MaxPanelRows = ComponentCount
        End If

        Dim tableCounter As Integer = 0

        ' Each pair with PairRowIndex below PairColumnIndex, drawn from 2 to MaxPanelRows, gets
        ' one table. With MaxPanelRows 4 the pairs are (2,3), (2,4) and (3,4), so three tables.
        ' Below 3 the loop does not run and no table is written.
        For PairRowIndex = 2 To (MaxPanelRows - 1)
            For PairColumnIndex = (PairRowIndex + 1) To MaxPanelRows
                ' Reset per pair so the header block runs once, at the first item of each table.
                LinesWritten = 0
                HeaderWritten = 0
                For RowIndex = 1 To LabelRowCount
                    If HeaderWritten = 0 Then
                        ' Cancellation is polled once per table because this block runs only once
                        ' per pair.
                        ChartHelpers.PollForCancel()
                        ' Subtracting 1 makes index 2 display as dimension 1.
                        PrimaryLabel = ResourceStrings(42) + StringTable.ReadString(50523) + CStr(PairRowIndex - 1)
                        SecondaryLabel = ResourceStrings(42) + StringTable.ReadString(50523) + CStr(PairColumnIndex - 1)
                        ' ParenthesisSuffix comes from PrepareHeaders, which must run before this
                        ' loop.
                        AutoReportModule.SetReportTitleOnly(ResourceStrings(40) + StringTable.ReadString(50523) + ParenthesisSuffix, 0, ReportFormat)

                        ' A subtitle naming the pair is added only when there is more than one
                        ' table, since MaxPanelRows of 3 yields only pair (2,3).
                        If MaxPanelRows > 3 Then
                            AutoReportModule.SetTableSubTitle(PrimaryLabel + StringTable.ReadString(457931) + SecondaryLabel, ReportFormat)
                        End If
                        AutoReportModule.ApplyRulerJustifications(RulerDefinitions(2), ReportFormat)

                        FootnoteText = ResourceStrings(41)
                        ' The first header row places the two dimension labels over their column
                        ' groups. The second row gives captions, one for each of the ten cells
                        ' built below.
                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(946142) + PrimaryLabel, 0, "", 0, "", 0, StringTable.ReadString(946142) + SecondaryLabel, 0, "", 0, "", 0, ReportFormat)
                        AutoReportModule.InvokeWithArguments(ResourceStrings(23), 0, ResourceStrings(39), 0, ResourceStrings(24), 0, ResourceStrings(25), 0, ResourceStrings(22), 0, ResourceStrings(27), 0, ResourceStrings(28), 0, ResourceStrings(22), 0, ResourceStrings(27), 0, ResourceStrings(28), 0, ReportFormat)
                        HeaderWritten = 1
                    End If

                    ' Items 1 to HalfRowCount come from the main arrays. Later items are
                    ' supplementary and are reindexed from 1.
                    If RowIndex <= HalfRowCount Then
                        If AnalysisMode = 1 Then
                            CurrentLabel = PrimaryRowLabels(RowIndex)
                            CoordX1 = NormalizedTable(RowIndex, PairRowIndex)
                            CoordY1 = NormalizedTable(RowIndex, PairColumnIndex)
                            RowStatistic = CorrespondenceMatrix(RowIndex, 0)
                            ScoreValue = RowDistances(RowIndex)
                        Else
                            CurrentLabel = RowLabels(RowIndex)
                            CoordX1 = ColumnProjections(RowIndex, PairRowIndex)
                            CoordY1 = ColumnProjections(RowIndex, PairColumnIndex)
                            ScoreValue = ColumnMasses(RowIndex)
                            RowStatistic = CorrespondenceMatrix(0, RowIndex)
                        End If
                        RowLabelText = Trim(CStr(RowIndex))
                    ElseIf LabelRowCount > HalfRowCount Then
                        ' With HalfRowCount 6, RowIndex 8 reads supplementary entry 2 and is
                        ' labelled "2".
                        AdjustedRowIndex = RowIndex - HalfRowCount
                        RowLabelText = Trim(CStr(AdjustedRowIndex))

                        If AnalysisMode = 1 Then
                            CurrentLabel = SecondaryRowLabels(AdjustedRowIndex)
                            CoordX1 = RowProjections(AdjustedRowIndex, PairRowIndex)
                            CoordY1 = RowProjections(AdjustedRowIndex, PairColumnIndex)
                            ' Supplementary items carry a zero statistic in this mode.
                            RowStatistic = 0.0#
                            ScoreValue = ColumnSumSquares(AdjustedRowIndex)
                        Else
                            CurrentLabel = ColumnLabels(AdjustedRowIndex)
                            CoordX1 = ColumnScores(AdjustedRowIndex, PairRowIndex)
                            CoordY1 = ColumnScores(AdjustedRowIndex, PairColumnIndex)
                            ScoreValue = ColumnDistances(AdjustedRowIndex)
                            ' Supplementary items carry a zero statistic in this mode too.
                            RowStatistic = 0.0#
                        End If
                    End If
                    ' Called once per axis with the same statistic and score but that axis's
                    ' coordinate and mass. The first call fills ProportionTotal and InertiaColumn,
                    ' the second ProportionColumn and MarginDistance.
                    GeometryMath2.ComputeSectionRatios(RowStatistic, ScoreValue, CoordX1, RowMasses(PairRowIndex), GrandTotal, RowMarginSum, ProportionTotal, InertiaColumn, LeftStatistic)
                    GeometryMath2.ComputeSectionRatios(RowStatistic, ScoreValue, CoordY1, RowMasses(PairColumnIndex), GrandTotal, RowMarginSum, ProportionColumn, MarginDistance, StatisticD)
                    ' The pair's combined figure is the sum of the two axis proportions, so 0.30
                    ' and 0.25 give 0.55.
                    CombinedMeasure = ProportionTotal + ProportionColumn
                    ' Eleven slots are allocated. Slot 0 is left unused so the cells line up with
                    ' indexes 1 to 10.
                    CellValues = New Object(10) {}
                    CellValues(1) = RowLabelText + StringTable.ReadString(50523) + CurrentLabel
                    ' Every number is scaled by RoundingScale before formatting. The label cell is
                    ' passed width 0 and the numeric cells DisplayPrecision.
                    CellValues(2) = ListSamples.FormatNumberValue(CombinedMeasure * RoundingScale, NumberFormat)
                    CellValues(3) = ListSamples.FormatNumberValue(RowStatistic * RoundingScale, NumberFormat)
                    CellValues(4) = ListSamples.FormatNumberValue(RowMarginSum * RoundingScale, NumberFormat)
                    CellValues(5) = ListSamples.FormatNumberValue(CoordX1 * RoundingScale, NumberFormat)
                    CellValues(6) = ListSamples.FormatNumberValue(ProportionTotal * RoundingScale, NumberFormat)
                    CellValues(7) = ListSamples.FormatNumberValue(InertiaColumn * RoundingScale, NumberFormat)
                    CellValues(8) = ListSamples.FormatNumberValue(CoordY1 * RoundingScale, NumberFormat)
                    CellValues(9) = ListSamples.FormatNumberValue(ProportionColumn * RoundingScale, NumberFormat)
                    CellValues(10) = ListSamples.FormatNumberValue(MarginDistance * RoundingScale, NumberFormat)
                    AutoReportModule.AppendValues(CellValues(1), 0, CellValues(2), DisplayPrecision, CellValues(3), DisplayPrecision, CellValues(4), DisplayPrecision, CellValues(5), DisplayPrecision, CellValues(6), DisplayPrecision, CellValues(7), DisplayPrecision, CellValues(8), DisplayPrecision, CellValues(9), DisplayPrecision, CellValues(10), DisplayPrecision, ReportFormat, "", 0)
                Next RowIndex

                ' Only LegendStyle 1 or 2 adds a footer. Any other value leaves the table without
                ' one.
                Select Case LegendStyle
                    Case 1
                        AutoReportModule.AddFooterText(ResourceStrings(17), 0, ReportFormat, 0)
                    Case 2
                        AutoReportModule.AddFooterText(ResourceStrings(18), 0, ReportFormat, 0)
                End Select

                tableCounter = tableCounter + 1

                ' With several tables, the first is marked First, the final pair (MaxPanelRows-1,
                ' MaxPanelRows) is marked Last, and the rest Middle. There are then at least three
                ' tables, so First and Last never coincide. A single table is marked Default2.
                If MaxPanelRows > 3 Then
                    If tableCounter = 1 Then
                        AutoReportModule.ApplyKeepTogetherLayout(ReportFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.First, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
                    ElseIf PairRowIndex = MaxPanelRows - 1 And PairColumnIndex = MaxPanelRows Then
                        AutoReportModule.ApplyKeepTogetherLayout(ReportFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Last, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
                    Else
                        AutoReportModule.ApplyKeepTogetherLayout(ReportFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
                    End If
                Else
                    AutoReportModule.ApplyKeepTogetherLayout(ReportFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
                End If
            Next PairColumnIndex
        Next PairRowIndex
    End Sub

    ''' <summary>
    ''' Mode 1 counts RowCount main items plus ExtraColumnCount supplementary ones. Other modes use
    ''' ComponentCount plus SupplementaryCount. The GroupNames index is swapped between modes, so
    ''' the same orientation picks the opposite group name.
    ''' </summary>
    Private Sub PrepareHeaders()
        If AnalysisMode = 1 Then
            HalfRowCount = RowCount
            LabelRowCount = RowCount + ExtraColumnCount
            If GroupOrientation <> 0 Then
                ParenthesisSuffix = GroupNames(2)
            Else
                ParenthesisSuffix = GroupNames(1)
            End If
        Else
            HalfRowCount = ComponentCount
            LabelRowCount = ComponentCount + SupplementaryCount
            If GroupOrientation <> 0 Then
                ParenthesisSuffix = GroupNames(1)
            Else
                ParenthesisSuffix = GroupNames(2)
            End If
        End If
    End Sub
End Class
End Namespace
