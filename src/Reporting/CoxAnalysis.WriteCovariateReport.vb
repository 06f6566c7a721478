' Writes a covariate table for the current model: each active term that involves no copy of the
' target variable gets one row with its label, coefficient, standard error, z value, p-value,
' hazard ratio and a gradient value. The column headings are written lazily, just before the first
' qualifying row, so EmittedRows controls both the header and the row count. Per-row results pass
' through shared fields (StdErr, ExpB, StandardizedBeta, PValueScore) and the ReportCells array.
' After the loop, a keep-together layout is applied to everything collected in ReportHeader.
Namespace Reporting

    Partial Friend NotInheritable Class CoxAnalysis

        Private Sub WriteCovariateReport()
            ' Reset so the heading block is written exactly once, before the first row this call
            ' emits.
            EmittedRows = 0
            Dim covIndex As Integer
            Dim found As Boolean
            Dim termNo, varIndex, varId As Integer
            Dim headerRows As Integer = 4
            Dim headerCols As Integer = 4

            AutoReportModule.WriteSectionList(headerRows, headerCols, PageWidth, SectionList)

            ' A zero ColumnOffset takes the plain branch and so avoids dividing by zero. Otherwise
            ' the offset cancels out: with Beta 1, Alpha2 4 and MinValue 2 the result is 1 + 4/2 =
            ' 3.
            If Dataset.ColumnOffset = 0 Then
                AdjustedBaseline = Dataset.Beta
            Else
                AdjustedBaseline = Dataset.Beta + Dataset.Alpha2 / (Dataset.ColumnOffset * Dataset.MinValue) * Dataset.ColumnOffset
            End If

            For covIndex = 1 To CurrentModel.NumActiveXs
                ' Re-dimensioning clears every cell on each pass. When StdErr is 0, cells 4 and 5
                ' stay empty instead of keeping the previous row's values.
                ReDim ReportCells(8)
                ' XDNum maps the active covariate position to a term number, which indexes both df
                ' and Gradients.
                termNo = CurrentModel.XDNum(covIndex)

                'Skip terms that contain the target variable
                found = False
                With Dataset.ModelKind.df(termNo)
                    For varIndex = 1 To .NumVars
                        varId = .VarId(varIndex)
                        ' One matching variable excludes the whole term, so a product term that
                        ' contains the target variable is dropped as well.
                        If Dataset.ModelKind.Vars(varId).Var.VarNo = TargetVarNo Then
                            found = True
                            Exit For
                        End If
                    Next varIndex
                End With

                If Not found Then
                    ' If every term contains the target variable, neither headings nor rows are
                    ' written, but the layout step still runs.
                    If EmittedRows = 0 Then
                        ChartHelpers.PollForCancel()
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(980084), 0, ReportHeader)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(979538) & Dataset.Caption, 0, ReportHeader, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(979571) & ModelLabel, 0, ReportHeader, 3)
                        ' The footer line is added only when the dataset has at least one column.
                        If Dataset.ColumnCount > 0 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(970653) & Dataset.Footer, 0, ReportHeader, 3)
                        End If
                        ' Three heading lines of seven cells each, matching the seven values
                        ' written per row.
                        AutoReportModule.Invoke(StringTable.ReadString(294841), 0, StringTable.ReadString(980165), 0,
                            StringTable.ReadString(130270), 0, StringTable.ReadString(980188), 0,
                            StringTable.ReadString(980203), 0, StringTable.ReadString(980214), 0,
                            StringTable.ReadString(934605), 0, ReportHeader)
                        AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0,
                            StringTable.ReadString(980233), 0, StringTable.ReadString(823047), 0,
                            StringTable.ReadString(976452), 0, StringTable.ReadString(980250), 0,
                            StringTable.ReadString(934605), 0, ReportHeader)
                        AutoReportModule.Invoke(StringTable.ReadString(980269), 0, StringTable.ReadString(980292), 0,
                            StringTable.ReadString(980315), 0, StringTable.ReadString(980332), 0,
                            StringTable.ReadString(825938), 0, StringTable.ReadString(980351), 0,
                            StringTable.ReadString(207229), 0, ReportHeader)
                    End If
                    EmittedRows = EmittedRows + 1

                    ReportCells(1) = Dataset.ModelKind.df(termNo).Label
                    ReportCells(2) = ListSamples.FormatNumberValue(CurrentModel.B(covIndex), FormatStrings(1))

                    ' Abs keeps Sqrt from returning NaN when a diagonal variance entry is slightly
                    ' negative.
                    StdErr = Math.Sqrt(Math.Abs(CurrentModel.Var(covIndex, covIndex)))
                    ReportCells(3) = ListSamples.FormatNumberValue(StdErr, FormatStrings(4))

                    'Hazard ratio
                    If CurrentModel.B(covIndex) < -700 Then
                        ExpB = 0
                    ElseIf CurrentModel.B(covIndex) < 700 Then
                        ExpB = Math.Exp(CurrentModel.B(covIndex))
                    Else
                        ExpB = -1.7E+308
                    End If
                    ' Ratios of 10000 or more are shown as a fixed string, e.g. B = 10 gives about
                    ' 22026. B = 2 gives about 7.389, which is formatted.
                    If ExpB < 10000 Then
                        ReportCells(6) = ListSamples.FormatNumberValue(ExpB, FormatStrings(7))
                    Else
                        ReportCells(6) = StringTable.ReadString(980370)
                    End If

                    ReportCells(7) = ListSamples.FormatNumberValue(Dataset.Gradients(CurrentModel.XDNum(covIndex)), FormatStrings(12))

                    ' z = B/SE, and z² follows a chi-square with one degree of freedom. For
                    ' example, B = 0.5 and SE = 0.25 give z = 2 and p = 1 − CDF(4) ≈ 0.0455.
                    If StdErr > 0 Then
                        StandardizedBeta = CurrentModel.B(covIndex) / StdErr
                        ZSquared = StandardizedBeta * StandardizedBeta
                        PValueScore = 1 - DistributionFunctions.ChiSquareCdf(ZSquared, 1)
                        ReportCells(4) = ListSamples.FormatNumberValue(StandardizedBeta, FormatStrings(3))
                        ReportCells(5) = ListSamples.FormatNumberValue(PValueScore, FormatStrings(5))
                    End If

                    ' A label wider than Bandwidth goes on its own line, and the numbers follow on
                    ' a second line with an empty label cell.
                    If Len(ReportCells(1)) > Dataset.Bandwidth Then
                        AutoReportModule.WriteCell(ReportCells(1), 0, ReportHeader, 2, False, False, "", StringTable.ReadString(50523), 0)
                        AutoReportModule.AppendValues("", 0, ReportCells(2), DecimalPlaces, ReportCells(3), DecimalPlaces,
                            ReportCells(4), DecimalPlaces, ReportCells(5), DecimalPlaces, ReportCells(6), DecimalPlaces,
                            ReportCells(7), DecimalPlaces, ReportHeader, "", 0)
                    Else
                        AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), DecimalPlaces, ReportCells(3), DecimalPlaces,
                            ReportCells(4), DecimalPlaces, ReportCells(5), DecimalPlaces, ReportCells(6), DecimalPlaces,
                            ReportCells(7), DecimalPlaces, ReportHeader, "", 0)
                    End If
                End If
            Next covIndex

            ' Applied once to the full table so rows are kept together when the page layout is
            ' produced.
            AutoReportModule.ApplyKeepTogetherLayout(ReportHeader, MatrixPrintHelpers.Defaults.Center, True, "", "",
                AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double],
                1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
