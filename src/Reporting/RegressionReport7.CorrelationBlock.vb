' Builds the correlation section of a regression report from the values held in _linReg. It first
' runs the rank-correlation step, then writes title and header rows, then value rows, through
' AutoReportModule into the shared _reportState. The bound calculations in RegressionReport3 must
' run before the limit, threshold and probability rows, because those rows print the fields that
' the calculations fill. Each text cell is taken from StringTable by numeric key, and each number
' is formatted by ListSamples.FormatNumberValue with a format taken from _linReg.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport7

    ''' <summary>
    ''' Rows are appended in call order, so moving a call reorders the printed section.
    ''' </summary>
    Private Sub RunAnalysis2()
        ' The Spearman row and the second bound calculation both read _linReg.Spearman after this
        ' call.
        Call RegressionReport3.CalculateRankCorrelation(CInt(_linReg.SampleCount),
            _linReg.WeightProbability, _xValues, ResponseMatrix, ItemVariances, _linReg.Spearman)

        ' PassCount is set to zero here, so the header block below runs on every call, and
        ' PassCount then ends at 1.
        PassCount = 0
        If PassCount = 0 Then
            Call ChartHelpers.PollForCancel()
            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(881982), 0, _reportState)

            ' Each Invoke call takes four text cells, each followed by its flag, and ends with
            ' _reportState. Together these calls form the column headers for the value rows below.
            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(983175), 0, _reportState)
            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(828940), 0, "", 0, StringTable.ReadString(831508), 0, _reportState)

            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(203780), 0, "", 0, StringTable.ReadString(203780), 0, _reportState)

            Call AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(847827),
                0, StringTable.ReadString(653860), 0, StringTable.ReadString(847827), 0, _reportState)
        End If
        PassCount += 1

        ' Sets the three-column order that the later rows follow: the Pearson value, then
        ' r-squared, then Spearman. Each value is followed by _linReg.DoubleFlag.
        Call AutoReportModule.AppendValues(StringTable.ReadString(1162666), 0, ListSamples.FormatNumberValue(_linReg.Corr, _linReg.FormatRSquared), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(_linReg.RSquared, _linReg.FormatRSquared), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(_linReg.Spearman, _linReg.FormatRSquared), _linReg.DoubleFlag,
            _reportState, "", 0)

        ' Both calls use the same sample count, alpha and 0.00001 argument. They differ in the
        ' input coefficient, the final flag (0 here, 1 below) and the fields named after Alpha,
        ' which the rows below print.
        Call RegressionReport3.ComputeCorrelationBounds(_linReg.SampleCount, _linReg.Corr, _linReg.Alpha,
            _linReg.CorrLCL, _linReg.CorrUCL, LowerAlphaLimit, UpperAlphaLimit, ThresholdLower, ProbabilityLower, 0.00001, 0)

        Call RegressionReport3.ComputeCorrelationBounds(_linReg.SampleCount, _linReg.Spearman, _linReg.Alpha,
            SpearmanLowerBound, SpearmanUpperBound, AlphaSpearmanLower, AlphaSpearmanUpper, ThresholdUpper,
            ProbabilityUpper, 0.00001, 1)

        ' -1.7E+308 marks a missing value. Squaring is skipped for it so the marker is not turned
        ' into a large positive number. For example, a CorrLCL of 0.6 gives 0.36.
        If _linReg.CorrLCL <> -1.7E+308 Then
            _linReg.RSquaredLowerLimit = _linReg.CorrLCL * _linReg.CorrLCL
        Else
            _linReg.RSquaredLowerLimit = -1.7E+308
        End If
        If _linReg.CorrUCL <> -1.7E+308 Then
            _linReg.RSquaredUpperLimit = _linReg.CorrUCL * _linReg.CorrUCL
        Else
            _linReg.RSquaredUpperLimit = -1.7E+308
        End If

        _linReg.RSquaredLowerLimit = -1.7E+308
        _linReg.RSquaredUpperLimit = -1.7E+308

        ' The row label joins two table strings around _linReg.AlphaCLStr. The lower and upper
        ' limit rows use the same suffix key and differ only in their prefix key.
        Call AutoReportModule.AppendValues(StringTable.ReadString(370220) & _linReg.AlphaCLStr & StringTable.ReadString(1162697),
            0, ListSamples.FormatNumberValue(_linReg.CorrLCL, _linReg.FormatRSquared), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(_linReg.RSquaredLowerLimit, _linReg.FormatRSquared), _linReg.DoubleFlag,
            _reportState, "", 0)

        Call AutoReportModule.AppendValues(StringTable.ReadString(370291) & _linReg.AlphaCLStr & StringTable.ReadString(1162697),
            0, ListSamples.FormatNumberValue(_linReg.CorrUCL, _linReg.FormatRSquared), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(_linReg.RSquaredUpperLimit, _linReg.FormatRSquared), _linReg.DoubleFlag,
            _reportState, "", 0)

        ' The r-squared column of both alpha-limit rows gets the missing-value marker. Only the
        ' Pearson and Spearman columns carry computed numbers.
        LowerAlphaSquared = -1.7E+308
        UpperAlphaSquared = -1.7E+308
        Call AutoReportModule.AppendValues(StringTable.ReadString(370220) & _linReg.AlphaCLStr & StringTable.ReadString(1162746),
            0, ListSamples.FormatNumberValue(LowerAlphaLimit, _linReg.FormatRSquared), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(LowerAlphaSquared, _linReg.FormatRSquared), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(AlphaSpearmanLower, _linReg.FormatRSquared), _linReg.DoubleFlag,
            _reportState, "", 0)

        Call AutoReportModule.AppendValues(StringTable.ReadString(370291) & _linReg.AlphaCLStr & StringTable.ReadString(1162746),
            0, ListSamples.FormatNumberValue(UpperAlphaLimit, _linReg.FormatRSquared), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(UpperAlphaSquared, _linReg.FormatRSquared), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(AlphaSpearmanUpper, _linReg.FormatRSquared), _linReg.DoubleFlag,
            _reportState, "", 0)


        ' The empty first and third cells leave this row with a single value, in the r-squared
        ' column.
        Call AutoReportModule.AppendValues(StringTable.ReadString(1162799), 0, "", 0, ListSamples.FormatNumberValue(_linReg.RBar, _linReg.FormatRSquared), _linReg.DoubleFlag, "", 0, _reportState, "", 0)
        ' The Pearson result fills both the first and the second column, and the Spearman result
        ' fills the third. The probability row follows the same pattern with its own format.
        Call AutoReportModule.AppendValues(StringTable.ReadString(1162830), 0, ListSamples.FormatNumberValue(ThresholdLower, _linReg.FormatTStatistic), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(ThresholdLower, _linReg.FormatTStatistic), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(ThresholdUpper, _linReg.FormatTStatistic), _linReg.DoubleFlag,
            _reportState, "", 0)
        Call AutoReportModule.AppendValues(StringTable.ReadString(1162877), 0, ListSamples.FormatNumberValue(ProbabilityLower, _linReg.FormatProbability), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(ProbabilityLower, _linReg.FormatProbability), _linReg.DoubleFlag,
            ListSamples.FormatNumberValue(ProbabilityUpper, _linReg.FormatProbability), _linReg.DoubleFlag,
            _reportState, "", 0)

        ' A randomization row is added only when NRandTest is positive. Its label embeds ProbRandN
        ' through CStr.
        If _linReg.NRandTest > 0 Then
            Call AutoReportModule.AppendValues(StringTable.ReadString(1162930) & CStr(_linReg.ProbRandN) & StringTable.ReadString(37224), 0, ListSamples.FormatNumberValue(_linReg.ProbRand, _linReg.FormatProbability), _linReg.DoubleFlag,
                _reportState, "", 0)
        End If

        ' Error details are shown only when Notes is exactly 1.
        If _linReg.Notes = 1 Then
            Call RegressionReport3.ShowErrorDetails(20, _reportState)
        End If

        ' The layout is applied once, after every row is appended, so it covers the whole section,
        ' including the optional rows.
        Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double,
            1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub


    Private Sub ResetState()
    End Sub


    Private Sub ClearResults()
    End Sub

End Class
End Namespace
