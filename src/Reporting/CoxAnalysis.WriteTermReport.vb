' Builds a per-term table for a fitted model with a null-model row, one row for each model term
' except the target term, and a full-model row. Each row carries a log-likelihood, its −2
' multiple, a chi-square statistic with its tail probability, and a final adjusted ratio column.
' The header is written just before the first row, each row is formatted through ListSamples and
' handed to AutoReportModule, and a footer note and a keep-together layout close the block. The
' shared fields ReportCells, DfCount, ChiSquareStat, ExpDiffRatio and ImprovementRatio are
' overwritten on every row.
Option Strict Off

Namespace Reporting

    Partial Friend NotInheritable Class CoxAnalysis

        Private Sub WriteTermReport()
            Dim d As Integer

            AutoReportModule.WriteSectionList(36, 36, PageWidth, SectionList)
            ' EmittedRows counts the rows written, and a zero count triggers the header, so it
            ' must be reset here or a second call would print rows with no header.
            EmittedRows = 0

            ' Index 0 is the null model, 1 through NumTerms are the individual terms, and NumTerms
            ' + 1 is the full model; whichever index equals TargetTermIndex is skipped.
            For d = 0 To Dataset.ModelKind.NumTerms + 1
                If d <> TargetTermIndex Then
                    ' The header is written once, immediately before the first emitted row rather
                    ' than before the loop.
                    If EmittedRows = 0 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(772035), 0, ReportHeader)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(979538) & Dataset.Caption, 0, ReportHeader, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(979571) & ModelLabel, 0, ReportHeader, 3)
                        ' The footer line is added only when the dataset has columns.
                        If Dataset.ColumnCount > 0 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(970653) & Dataset.Footer, 0, ReportHeader, 3)
                        End If
                        ' These four calls write the four lines of column headings, with seven
                        ' label cells each to match the seven value columns.
                        AutoReportModule.Invoke(StringTable.ReadString(940043), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(979616), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(979637), 0, ReportHeader)
                        AutoReportModule.Invoke(StringTable.ReadString(940043), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(979656), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(979679), 0, ReportHeader)
                        AutoReportModule.Invoke(StringTable.ReadString(979698), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(979713), 0, StringTable.ReadString(979736), 0, StringTable.ReadString(979751), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(979772), 0, ReportHeader)
                        AutoReportModule.Invoke(StringTable.ReadString(878435), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(979787), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(825464), 0, ReportHeader)
                    End If
                    EmittedRows = EmittedRows + 1
                    ' ReDim without Preserve clears every cell on each row, so cells 5 and 6,
                    ' which the full-model row never sets, stay empty instead of repeating the
                    ' previous row's values.
                    ReDim ReportCells(7)

                    If d = 0 Then
                        ' null model row
                        DfCount = CurrentModel.NumActiveXs - (LevelsOfVar - 1)
                        ReportCells(1) = StringTable.ReadString(979808)
                        ReportCells(2) = DfCount
                        ReportCells(3) = ListSamples.FormatNumberValue(Dataset.UpperBound, FormatStrings(6))
                        ReportCells(4) = ListSamples.FormatNumberValue(-2.0 * Dataset.UpperBound, FormatStrings(2))
                        ' The statistic is twice the absolute gap between the null (UpperBound)
                        ' and full (LowerBound) log-likelihoods. For example, −110 and −100 give
                        ' 20.
                        ChiSquareStat = 2.0 * Math.Abs(Dataset.LowerBound - Dataset.UpperBound)
                        ' The tail probability is one minus the chi-square CDF at the statistic
                        ' with DfCount degrees of freedom.
                        ExpDiffRatio = 1.0 - DistributionFunctions.ChiSquareCdf(ChiSquareStat, DfCount)
                        ReportCells(5) = ListSamples.FormatNumberValue(ChiSquareStat, FormatStrings(3))
                        ReportCells(6) = ListSamples.FormatNumberValue(ExpDiffRatio, FormatStrings(5))
                        ' The null row contributes 0 here, so its last column shows Scale
                        ' unchanged.
                        ImprovementRatio = 0.0
                    ElseIf d = Dataset.ModelKind.NumTerms + 1 Then
                        ' full model row
                        ReportCells(1) = StringTable.ReadString(979827)
                        DfCount = CurrentModel.NumActiveXs - (LevelsOfVar - 1)
                        ReportCells(2) = DfCount
                        ReportCells(3) = ListSamples.FormatNumberValue(Dataset.LowerBound, FormatStrings(6))
                        ReportCells(4) = ListSamples.FormatNumberValue(-2.0 * Dataset.LowerBound, FormatStrings(2))
                        ' The ratio is computed only when the full log-likelihood exceeds the null
                        ' one, and is 0 otherwise. For example, with Alpha2 + Beta = 50,
                        ' UpperBound −110 and LowerBound −100, the exponent is 2/50 × (−10) =
                        ' −0.4, exp gives about 0.670, and the ratio is about 0.330.
                        If Dataset.UpperBound < Dataset.LowerBound Then
                            ImprovementRatio = 1.0 - Math.Exp(2.0 / (Dataset.Alpha2 + Dataset.Beta) * (Dataset.UpperBound - Dataset.LowerBound))
                        Else
                            ImprovementRatio = 0.0
                        End If
                    Else
                        ' model without the term
                        DfCount = Dataset.ModelKind.Terms(d).NumDF
                        ReportCells(1) = Dataset.ModelKind.Terms(d).NameCase
                        ReportCells(2) = DfCount
                        ReportCells(3) = ListSamples.FormatNumberValue(Dataset.ModelKind.Terms(d).LogLike, FormatStrings(6))
                        ReportCells(4) = ListSamples.FormatNumberValue(-2.0 * Dataset.ModelKind.Terms(d).LogLike, FormatStrings(2))
                        ChiSquareStat = 2.0 * Math.Abs(Dataset.ModelKind.Terms(d).LogLike - Dataset.LowerBound)
                        ExpDiffRatio = 1.0 - DistributionFunctions.ChiSquareCdf(ChiSquareStat, DfCount)
                        ReportCells(5) = ListSamples.FormatNumberValue(ChiSquareStat, FormatStrings(3))
                        ReportCells(6) = ListSamples.FormatNumberValue(ExpDiffRatio, FormatStrings(5))
                        ' This is the same ratio as on the full row, with the term's
                        ' log-likelihood in place of LowerBound.
                        If Dataset.UpperBound < Dataset.ModelKind.Terms(d).LogLike Then
                            ImprovementRatio = 1.0 - Math.Exp(2.0 / (Dataset.Alpha2 + Dataset.Beta) * (Dataset.UpperBound - Dataset.ModelKind.Terms(d).LogLike))
                        Else
                            ImprovementRatio = 0.0
                        End If
                    End If
                    ' On every row, the last column is Scale minus the ratio chosen above.
                    ReportCells(7) = ListSamples.FormatNumberValue(Dataset.Scale - ImprovementRatio, FormatStrings(13))

                    ' A label longer than Bandwidth gets a line of its own, and the numbers follow
                    ' on the next line under an empty label cell.
                    If Len(ReportCells(1)) > Dataset.Bandwidth Then
                        AutoReportModule.WriteCell(ReportCells(1), 0, ReportHeader, 2, False, False, "", StringTable.ReadString(50523), 0)
                        AutoReportModule.AppendValues("", 0, ReportCells(2), 0, ReportCells(3), DecimalPlaces, ReportCells(4), DecimalPlaces, ReportCells(5), DecimalPlaces, ReportCells(6), DecimalPlaces, ReportCells(7), DecimalPlaces, ReportHeader, "", 0)
                    Else
                        AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), DecimalPlaces, ReportCells(3), DecimalPlaces, ReportCells(4), DecimalPlaces, ReportCells(5), DecimalPlaces, ReportCells(6), DecimalPlaces, ReportCells(7), DecimalPlaces, ReportHeader, "", 0)
                    End If
                End If
            Next

            ' ReportCells(1) is reused as a holder for the footer text.
            ReportCells(1) = StringTable.ReadString(979850)
            AutoReportModule.AddFooterText(ReportCells(1), 0, ReportHeader, 0)
            ' The layout is applied to the whole ReportHeader block only after all rows and the
            ' footer have been added.
            AutoReportModule.ApplyKeepTogetherLayout(ReportHeader, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
