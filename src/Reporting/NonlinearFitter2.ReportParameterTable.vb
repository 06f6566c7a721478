' Writes two report blocks for a completed nonlinear fit into ReportSession: a per-parameter table
' and a sums-of-squares summary. The parameter table holds estimates, t ratios, tail probabilities
' and confidence bounds. Both blocks read counts, coefficients and sums of squares from Fit.FPT
' and are built the same way: a title, header rows through Invoke, one AppendValues call per data
' row, then ApplyKeepTogetherLayout. The parameter table sets the shared fields DegreesOfFreedom
' and ConfInterval. The summary recomputes the observation-minus-parameter count itself rather
' than reading those fields.
Namespace Reporting

    Friend NotInheritable Partial Class NonlinearFitter2

        Private Sub ReportParameterTable()
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(891163), 0, ReportSession)
            ' Only the first Y label slot is set here, from the fit's label with surrounding
            ' spaces removed.
            YLabels(0) = Fit.FPT.LabY
            YLabels(0) = Trim(YLabels(0))

            Dim lowerLabel, upperLabel As String
            Dim probLevel, tValue As Double

            ' Both bound headers embed the confidence percent 100*(1-Alpha); with Alpha 0.05 the
            ' number formatted is 95.
            upperLabel = StringTable.ReadString(370291) & ListSamples.FormatNumberValue(100 * (1 - Fit.FPT.Alpha), AlphaFormat) & StringTable.ReadString(29421)
            lowerLabel = StringTable.ReadString(370220) & ListSamples.FormatNumberValue(100 * (1 - Fit.FPT.Alpha), AlphaFormat) & StringTable.ReadString(29421)

            ' Three header rows of seven cells each line up with the seven values every parameter
            ' row appends: name, estimate, Derivatives value, t ratio, probability, lower bound
            ' and upper bound.
            AutoReportModule.Invoke(StringTable.ReadString(294841), 0, StringTable.ReadString(980165), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(525666), 0, lowerLabel, 0, upperLabel, 0, ReportSession)
            AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(980233), 0, StringTable.ReadString(1140153), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, ReportSession)
            AutoReportModule.Invoke(StringTable.ReadString(980269), 0, StringTable.ReadString(980292), 0, StringTable.ReadString(1140176), 0, StringTable.ReadString(1140193), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(1030808), 0, StringTable.ReadString(1030808), 0, ReportSession)

            ' Residual degrees of freedom; with 20 observations and 3 parameters this is 17. Zero
            ' or less leaves no interval width, so ConfInterval becomes 0.
            DegreesOfFreedom = Fit.FPT.NumNmObs - Fit.FPT.NumParms
            If DegreesOfFreedom > 0 Then
                ' The quantile at Alpha/2 lies in the lower tail, so Math.Abs turns it into a
                ' positive half-width multiplier.
                ConfInterval = Math.Abs(DistributionFunctions.ComputeQuantile(Fit.FPT.Alpha / 2, DegreesOfFreedom))
            Else
                ConfInterval = 0
            End If

            For OuterIndex = 1 To Fit.FPT.NumParms
                ' Only slots 1 and 2 are used, for the lower and upper bound. A fresh array per
                ' parameter keeps one parameter's bounds from carrying into the next row.
                ReportCells = New Object(2) {}
                ' These values stay in place when no t ratio can be formed, that is with no
                ' degrees of freedom or a Derivatives value that is not positive.
                tValue = -1.7E+308
                probLevel = -1.7E+308
                If DegreesOfFreedom > 0 Then
                    ' Bounds are the estimate minus and plus ConfInterval times Derivatives(i);
                    ' Beta 4 with Derivatives 0.5 gives 4 ∓ 0.5*ConfInterval.
                    ReportCells(1) = Fit.FPT.Beta(OuterIndex) - ConfInterval * Derivatives(OuterIndex)
                    ReportCells(2) = Fit.FPT.Beta(OuterIndex) + ConfInterval * Derivatives(OuterIndex)
                    ' The positive check guards the division. The t ratio is Beta/Derivatives, 8
                    ' for the example above, and probLevel is one minus the cumulative probability
                    ' up to it.
                    If Derivatives(OuterIndex) > 0 Then
                        tValue = Fit.FPT.Beta(OuterIndex) / Derivatives(OuterIndex)
                        probLevel = 1 - DistributionFunctions.StudentTCdf(tValue, DegreesOfFreedom)
                    End If
                End If

                AutoReportModule.AppendValues(ParamLabels(OuterIndex), 0, ListSamples.FormatNumberValue(Fit.FPT.Beta(OuterIndex), ValueFormat), OutputMode, ListSamples.FormatNumberValue(Derivatives(OuterIndex), GradientFormat), OutputMode, ListSamples.FormatNumberValue(tValue, RatioFormat), OutputMode, ListSamples.FormatNumberValue(probLevel, ResidualFormat), OutputMode, ListSamples.FormatNumberValue(ReportCells(1), ValueFormat), OutputMode, ListSamples.FormatNumberValue(ReportCells(2), ValueFormat), OutputMode, ReportSession, "", 0)
            Next

            ' Lays out the accumulated block, using the same arguments as the summary block.
            AutoReportModule.ApplyKeepTogetherLayout(ReportSession, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub ReportSummaryStatistics()
            ' The whole summary is skipped unless observations exceed parameters, the same
            ' condition that gates the interval calculation.
            If Fit.FPT.NumNmObs - Fit.FPT.NumParms > 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(575676), 0, ReportSession)
                AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(919962), 0, StringTable.ReadString(1140216), 0, ReportSession)
                AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825914), 0, ReportSession)

                ' The first row has a fixed 1 degree of freedom and shows ReportValue under both
                ' the sum-of-squares and mean formats.
                AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1, OutputMode, ListSamples.FormatNumberValue(ReportValue, SumSquaresFormat), OutputMode, ListSamples.FormatNumberValue(ReportValue, DfFormat), OutputMode, ReportSession, "", 0)

                ' This row has NumParms degrees of freedom: BaseSumSquares minus SSError, and that
                ' difference divided by NumParms.
                AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, Fit.FPT.NumParms, OutputMode, ListSamples.FormatNumberValue(BaseSumSquares - Fit.FPT.SSError, SumSquaresFormat), OutputMode, ListSamples.FormatNumberValue((BaseSumSquares - Fit.FPT.SSError) / Fit.FPT.NumParms, DfFormat), OutputMode, ReportSession, "", 0)

                ' Skipped for a one-parameter model, where NumParms-1 would be a zero divisor.
                If Fit.FPT.NumParms - 1 > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(838424), 0, Fit.FPT.NumParms - 1, OutputMode, ListSamples.FormatNumberValue(ModelSumSquares, SumSquaresFormat), OutputMode, ListSamples.FormatNumberValue(ModelSumSquares / (Fit.FPT.NumParms - 1), DfFormat), OutputMode, ReportSession, "", 0)
                End If

                If Fit.FPT.NumNmObs - Fit.FPT.NumParms > 0 Then
                    ' The mean square is SSError divided by the residual degrees of freedom, 17 in
                    ' the earlier example.
                    AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, Fit.FPT.NumNmObs - Fit.FPT.NumParms, OutputMode, ListSamples.FormatNumberValue(Fit.FPT.SSError, SumSquaresFormat), OutputMode, ListSamples.FormatNumberValue(Fit.FPT.SSError / (Fit.FPT.NumNmObs - Fit.FPT.NumParms), DfFormat), OutputMode, ReportSession, "", 0)
                End If

                ' The last two rows carry only a sum of squares, with no mean: CtotalSS with
                ' NumNmObs-1, then BaseSumSquares with NumNmObs.
                AutoReportModule.AppendValues(StringTable.ReadString(825473), 0, Fit.FPT.NumNmObs - 1, OutputMode, ListSamples.FormatNumberValue(Fit.FPT.CtotalSS, SumSquaresFormat), OutputMode, ReportSession, "", 0)

                AutoReportModule.AppendValues(StringTable.ReadString(525888), 0, Fit.FPT.NumNmObs, OutputMode, ListSamples.FormatNumberValue(BaseSumSquares, SumSquaresFormat), OutputMode, ReportSession, "", 0)

                AutoReportModule.ApplyKeepTogetherLayout(ReportSession, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If
        End Sub

    End Class

End Namespace
