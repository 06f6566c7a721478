' Computes a Spearman rank correlation from the X, Y and weight arrays and writes it to MainReport
' as a titled one-row table. ReportFormat picks the layout: 0 gives a seven-column row whose last
' cell compares a computed value with SignificanceLevel, and any other value gives a six-column
' row labelled with ConfidenceCoefficient that shows lower and upper limits. Both branches read
' Regression.Spearman, so the rank calculation must run first, and the keep-together layout is
' applied only after the row is appended.
Namespace Reporting

    Friend NotInheritable Partial Class RegressionAnalysis2
        ''' <summary>
        ''' Shared across the partial class but rebuilt on every call with nine slots. Only slots 1
        ''' to 7 are filled, and slot 0 is never written.
        ''' </summary>
        Dim RowCells As Object()

        Private Sub WriteSpearmanTable()
            ' Everything below reads Regression.Spearman after this call, so nothing may be moved
            ' above it.
            Call RegressionReport3.CalculateRankCorrelation(CInt(Regression.SampleCount), Regression.WeightProbability, XValues, YValues, Weights, Regression.Spearman)
            ' Resetting StepCounter to zero makes the header block below run on every call. It is
            ' then incremented before the row is written.
            StepCounter = 0

            'Print commands.
            If StepCounter = 0 Then
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(983544), 0, MainReport)

                ' The header column counts must match the row written later. Format 0 has seven
                ' columns, with the seventh left-justified for the verdict text; the other format
                ' has six, with the sixth left-justified.
                If ReportFormat = 0 Then
                    Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(983391), 0, MainReport, 3)

                    Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(983175), 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(822485), 0, MainReport)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(847122), 0, StringTable.ReadString(826559), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & SignificanceLevel & StringTable.ReadString(244240), 0, MainReport)
                    Call AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, MainReport)
                Else
                    Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(983410) & ConfidenceCoefficient, 0, MainReport, 3)

                    Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(983427), 0, MainReport)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(983175), 0, "", 0, "", 0, "", 0, StringTable.ReadString(822485), 0, MainReport)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & SignificanceLevel & StringTable.ReadString(244240), 0, MainReport)
                    Call AutoReportModule.SetColumnJustificationAt(6, MatrixPrintHelpers.Defaults.Left, MainReport)
                End If
            End If

            StepCounter = StepCounter + 1

            'Print commands.
            If ReportFormat = 0 Then
                ' SpearmanValue and KendallValue are read below to fill cells 5 and 6 and to
                ' choose the verdict.
                Call RegressionReport3.ComputeTypedIntervals(Regression.SampleCount, ModelKind, Regression.Spearman, SpearmanValue, KendallValue)
                RowCells = New Object(8) {}

                ' ModelKind picks the row label: 0 and 1 each have their own string, and any other
                ' value shares a third.
                Select Case ModelKind
                    Case 0
                        RowCells(1) = StringTable.ReadString(983484)
                    Case 1
                        RowCells(1) = StringTable.ReadString(983495)
                    Case Else
                        RowCells(1) = StringTable.ReadString(983506)
                End Select

                RowCells(2) = ListSamples.FormatNumberValue(Regression.Spearman, Regression.FormatSlope)
                RowCells(3) = Regression.SampleCount
                ' Sample count minus two, so 12 samples show 10.
                RowCells(4) = Regression.SampleCount - 2
                RowCells(5) = ListSamples.FormatNumberValue(SpearmanValue, Regression.FormatTStatistic)
                RowCells(6) = ListSamples.FormatNumberValue(KendallValue, Regression.FormatProbability)

                ' The value -1.7E+308 marks a result that could not be produced, and it leaves the
                ' verdict cell blank. Otherwise a value at or below SignificanceLevel picks the
                ' first string, so 0.03 against 0.05 picks 202321 and 0.08 picks 202328.
                If KendallValue <> -1.7E+308 Then
                    If KendallValue <= SignificanceLevel Then
                        RowCells(7) = StringTable.ReadString(202321)
                    Else
                        RowCells(7) = StringTable.ReadString(202328)
                    End If
                Else
                    RowCells(7) = ""
                End If

                Call AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, RowCells(5), 0, RowCells(6), 0, RowCells(7), 0, MainReport, "", 0)
            Else
                ' SpearmanLowerLimit and SpearmanUpperLimit are read below as cells 4 and 5, and
                ' the upper limit also drives the verdict.
                Call RegressionReport3.ComputeZDifference(Regression.SampleCount, ModelKind, Regression.Spearman, ConfidenceCoefficient, SpearmanLowerLimit, SpearmanUpperLimit)
                RowCells = New Object(8) {}

                Select Case ModelKind
                    Case 0
                        RowCells(1) = StringTable.ReadString(983517) & ConfidenceCoefficient
                    Case 1
                        RowCells(1) = StringTable.ReadString(983526) & ConfidenceCoefficient
                    Case Else
                        RowCells(1) = StringTable.ReadString(983535) & ConfidenceCoefficient
                End Select

                RowCells(2) = ListSamples.FormatNumberValue(Regression.Spearman, Regression.FormatSlope)
                RowCells(3) = Regression.SampleCount
                RowCells(4) = ListSamples.FormatNumberValue(SpearmanLowerLimit, Regression.FormatTStatistic)
                RowCells(5) = ListSamples.FormatNumberValue(SpearmanUpperLimit, Regression.FormatProbability)

                ' Same sentinel and threshold rule as the other format, but here it tests the
                ' upper limit and writes to cell 6, because this table has one column fewer.
                If SpearmanUpperLimit <> -1.7E+308 Then
                    If SpearmanUpperLimit <= SignificanceLevel Then
                        RowCells(6) = StringTable.ReadString(202321)
                    Else
                        RowCells(6) = StringTable.ReadString(202328)
                    End If
                Else
                    RowCells(6) = ""
                End If

                Call AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, RowCells(5), 0, RowCells(6), 0, MainReport, "", 0)
            End If

            'Print commands.
            Call AutoReportModule.ApplyKeepTogetherLayout(MainReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
