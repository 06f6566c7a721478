' Builds the correlation table for a regression report in _output. It first computes the rank
' correlation, then writes the header rows. Next it writes one value row per statistic:
' correlation, r-squared and the rank value, their confidence bounds from two bound calculations,
' RBar, t statistics and p-values. An optional randomization-test row and footer follow, then
' optional error details. Layout is applied only after every row has been appended, so the rank
' correlation call has to come before any row or bound that reads _regression.Spearman.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport2

    Private Sub BuildReport2()
        ' CInt rounds a fractional sample count to the nearest even integer and raises an overflow
        ' exception outside the Int32 range.
        RegressionReport3.CalculateRankCorrelation(CInt(_regression.SampleCount), _regression.WeightProbability, _rankedY, _scoresBuffer, _observationWeights, _regression.Spearman)

        _bootstrapCount = 0
        If _bootstrapCount = 0 Then

            ChartHelpers.PollForCancel()
            ' The header rows are written before the first value row.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(821286), 0, _output)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(983175), 0, _output)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(828940), 0, "", 0, StringTable.ReadString(831508), 0, _output)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(203780), 0, "", 0, StringTable.ReadString(203780), 0, _output)
            AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(847827), 0, _output)

        End If
        _bootstrapCount = _bootstrapCount + 1

        ' Write the values to the table.
        AutoReportModule.AppendValues(StringTable.ReadString(1162666), 0, ListSamples.FormatNumberValue(_regression.Corr, _regression.FormatRSquared), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.RSquared, _regression.FormatRSquared), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.Spearman, _regression.FormatRSquared), _regression.DoubleFlag, _output, "", 0)

        ' Both bound calls share the sample count, AlphaCL and the 0.00001 argument, and differ
        ' only in the correlation passed in and the final flag (0 or 1). Each call's outputs in
        ' the same argument positions are printed side by side in the rows below.
        RegressionReport3.ComputeCorrelationBounds(_regression.SampleCount, _regression.Corr, _regression.AlphaCL, _regression.CorrLCL, _regression.CorrUCL, _corrLclSaved, _confidence, _sumY, _pValue, 0.00001, 0)
        RegressionReport3.ComputeCorrelationBounds(_regression.SampleCount, _regression.Spearman, _regression.AlphaCL, _altCorrLcl, _altCorrUcl, _corrSaved, _spearmanSaved, _tStatTwo, _pValueTwo, 0.00001, 1)

        ' -1.7E+308 is carried through as a marker instead of being squared, since squaring it
        ' would overflow a Double to positive infinity; a bound of 0.4 gives 0.16.
        If _regression.CorrLCL <> -1.7E+308 Then
            _regression.RSquaredLowerLimit = _regression.CorrLCL * _regression.CorrLCL
        Else
            _regression.RSquaredLowerLimit = -1.7E+308
        End If

        If _regression.CorrUCL <> -1.7E+308 Then
            _regression.RSquaredUpperLimit = _regression.CorrUCL * _regression.CorrUCL
        Else
            _regression.RSquaredUpperLimit = -1.7E+308
        End If

        _regression.RSquaredLowerLimit = -1.7E+308
        _regression.RSquaredUpperLimit = -1.7E+308

        ' The lower-bound and upper-bound labels share one suffix and differ only in their prefix,
        ' with AlphaCLStr placed between the two strings.
        AutoReportModule.AppendValues(StringTable.ReadString(370220) & _regression.AlphaCLStr & StringTable.ReadString(1167435), 0, ListSamples.FormatNumberValue(_regression.CorrLCL, _regression.FormatRSquared), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.RSquaredLowerLimit, _regression.FormatRSquared), _regression.DoubleFlag, _output, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(370291) & _regression.AlphaCLStr & StringTable.ReadString(1167435), 0, ListSamples.FormatNumberValue(_regression.CorrUCL, _regression.FormatRSquared), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.RSquaredUpperLimit, _regression.FormatRSquared), _regression.DoubleFlag, _output, "", 0)

        ' These marker values fill the middle column of the next two bound rows.
        _r2LclPrev = -1.7E+308
        _pivotValue = -1.7E+308

        ' Pairs the sixth argument of the first bound call (_corrLclSaved) with the sixth argument
        ' of the second call (_corrSaved).
        AutoReportModule.AppendValues(StringTable.ReadString(370220) & _regression.AlphaCLStr & StringTable.ReadString(1162746), 0, ListSamples.FormatNumberValue(_corrLclSaved, _regression.FormatRSquared), _regression.DoubleFlag, ListSamples.FormatNumberValue(_r2LclPrev, _regression.FormatRSquared), _regression.DoubleFlag, ListSamples.FormatNumberValue(_corrSaved, _regression.FormatRSquared), _regression.DoubleFlag, _output, "", 0)

        ' Pairs the seventh arguments of the two bound calls, _confidence and _spearmanSaved.
        AutoReportModule.AppendValues(StringTable.ReadString(370291) & _regression.AlphaCLStr & StringTable.ReadString(1162746), 0, ListSamples.FormatNumberValue(_confidence, _regression.FormatRSquared), _regression.DoubleFlag, ListSamples.FormatNumberValue(_pivotValue, _regression.FormatRSquared), _regression.DoubleFlag, ListSamples.FormatNumberValue(_spearmanSaved, _regression.FormatRSquared), _regression.DoubleFlag, _output, "", 0)

        ' RBar fills only the middle column; the outer columns are empty strings.
        AutoReportModule.AppendValues(StringTable.ReadString(1162799), 0, "", 0, ListSamples.FormatNumberValue(_regression.RBar, _regression.FormatRSquared), _regression.DoubleFlag, "", 0, _output, "", 0)
        AutoReportModule.AppendRow(_output)

        ' The first call's eighth output fills both the first and second columns, and the second
        ' call's fills the third. These use the t-statistic format rather than the r-squared one.
        AutoReportModule.AppendValues(StringTable.ReadString(1167496), 0, ListSamples.FormatNumberValue(_sumY, _regression.FormatTStatistic), _regression.DoubleFlag, ListSamples.FormatNumberValue(_sumY, _regression.FormatTStatistic), _regression.DoubleFlag, ListSamples.FormatNumberValue(_tStatTwo, _regression.FormatTStatistic), _regression.DoubleFlag, _output, "", 0)

        ' Same column layout as the t row, using the ninth outputs and the probability format.
        AutoReportModule.AppendValues(StringTable.ReadString(1167567), 0, ListSamples.FormatNumberValue(_pValue, _regression.FormatProbability), _regression.DoubleFlag, ListSamples.FormatNumberValue(_pValue, _regression.FormatProbability), _regression.DoubleFlag, ListSamples.FormatNumberValue(_pValueTwo, _regression.FormatProbability), _regression.DoubleFlag, _output, "", 0)

        ' The randomization row and its footer appear only when NRandTest is positive. The footer
        ' combines ProbRandN with the formatted seed.
        If _regression.NRandTest > 0 Then
            AutoReportModule.AppendValues(StringTable.ReadString(1167630), 0, ListSamples.FormatNumberValue(_regression.ProbRand, _regression.FormatProbability), _regression.DoubleFlag, _output, "", 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1162052) & _regression.ProbRandN & StringTable.ReadString(193492) & TextBuilder.FormatSeed(_regression.BootstrapType.RandomSeed, _regression.BootstrapType.SeedWasGenerated, StringTable.ReadString(566560)) & StringTable.ReadString(201514), 0, _output, 0)
            ' An empty footer line separates the seed note from the error details written below
            ' when Notes is 1.
            If _regression.Notes = 1 Then
                AutoReportModule.AddFooterText("", 0, _output, 0)
            End If
        End If

        If _regression.Notes = 1 Then
            RegressionReport3.ShowErrorDetails(20, _output)
        End If

        ' Runs last so that the keep-together layout covers every row appended above.
        AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub 'BuildReport2

    Private Sub ReservedHook()
    End Sub

End Class
End Namespace
