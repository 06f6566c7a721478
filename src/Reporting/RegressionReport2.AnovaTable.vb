' Writes a regression report's variance table to _output, reading every label from StringTable and
' every figure from _regression. A title and header row come first, then one AppendValues call per
' table row, then the bottom info lines, footers and a final layout pass. Optional rows and
' columns depend on NoIntercept, PureErrorDF and ComputePower. _alpha and _minValue are class
' fields set here, and _minValue is reset on every call before it is used.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport2

        Private Sub WriteReport()
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(661362), 0, _output)
            ' Header text goes in the third and fourth slots only; the empty pairs leave the other
            ' slots blank.
            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0,
                     "", 0, "", 0, _output)

            Dim tempc1, tempc5 As String
            Dim tempc2, tempc3, tempc4, tempc6, tempc7 As String
            Dim C2, C3, C4, C5, C6, C7, C8 As Integer
            tempc1 = StringTable.ReadString(825203) : C2 = 0
            tempc2 = StringTable.ReadString(818300) : C3 = 0
            tempc3 = StringTable.ReadString(825914) : C4 = 0
            tempc4 = StringTable.ReadString(825996) : C5 = 0
            tempc5 = StringTable.ReadString(825413) : C6 = 0
            tempc6 = StringTable.ReadString(828110) : C7 = 0
            ' The last column header is blank unless ComputePower is positive, so the power column
            ' is labelled only when a value may be computed for it.
            If _regression.ComputePower <= 0 Then
                tempc7 = "" : C8 = 0
            Else
                tempc7 = StringTable.ReadString(920021) : C8 = 0
            End If
            AutoReportModule.Invoke(tempc1, C2, tempc2, C3, tempc3, C4, tempc4, C5,
                     tempc5, C6, tempc6, C7, tempc7, C8, _output)

            ' This row is added only when NoIntercept is 0, so CStr(1 - NoIntercept) always gives
            ' "1" here, and ModelSumOfSquaresM fills both following columns.
            If _regression.NoIntercept = 0 Then
                AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, CStr(1 - _regression.NoIntercept), _regression.DoubleFlag,
                         ListSamples.FormatNumberValue(_regression.ModelSumOfSquaresM, _regression.FormatSumOfSquares), _regression.DoubleFlag,
                         ListSamples.FormatNumberValue(_regression.ModelSumOfSquaresM, _regression.FormatSumOfSquares), _regression.DoubleFlag, _output, "", 0)
            End If

            ' _minValue is reset on each call, so a value left from an earlier call cannot leak
            ' into this table; when nothing below replaces it, -1.7E+308 is what gets formatted in
            ' the last column.
            _minValue = -1.7E+308

            Dim F1, F2 As Double
            ' Both _alpha and _minValue are computed only when SignOf returns 0 for FRatio and
            ' DegreesOfFreedom is positive.
            If SpecialFunctions.SignOf(_regression.FRatio) = 0 Then
                If _regression.DegreesOfFreedom > 0 Then
                    ' F1 is the lower-tail probability passed to FQuantile, with 1 and
                    ' DegreesOfFreedom as the other arguments; for example, Alpha 0.05 gives F1 =
                    ' 0.95.
                    F1 = (1 - _regression.Alpha)
                    F2 = 1
                    _alpha = DistributionFunctions.FQuantile(F1, F2, _regression.DegreesOfFreedom)

                    If _regression.ComputePower > 0 Then
                        ' _minValue becomes 1 minus BetaCdf at the quantile _alpha, with FRatio as
                        ' the last argument.
                        _minValue = 1 - DistributionFunctions.BetaCdf(_alpha, 1, _regression.DegreesOfFreedom, 1 * _regression.FRatio)
                    End If
                End If
            End If

            ' With 1 degree of freedom, RegressionSumOfSquares fills both the sum-of-squares and
            ' mean-square columns.
            AutoReportModule.AppendValues(StringTable.ReadString(1030345), 0, CStr(1), _regression.DoubleFlag,
                     ListSamples.FormatNumberValue(_regression.RegressionSumOfSquares, _regression.FormatSumOfSquares), _regression.DoubleFlag,
                     ListSamples.FormatNumberValue(_regression.RegressionSumOfSquares, _regression.FormatSumOfSquares), _regression.DoubleFlag,
                     ListSamples.FormatNumberValue(_regression.FRatio, _regression.FormatTStatistic), _regression.DoubleFlag,
                     ListSamples.FormatNumberValue(_regression.FProb, _regression.FormatProbability), _regression.DoubleFlag,
                     ListSamples.FormatNumberValue(_minValue, _regression.FormatProbability), _regression.DoubleFlag, _output, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, CStr(_regression.DegreesOfFreedom), _regression.DoubleFlag,
                     ListSamples.FormatNumberValue(_regression.ErrorSumOfSquares, _regression.FormatSumOfSquares), _regression.DoubleFlag,
                     ListSamples.FormatNumberValue(_regression.MeanSquaredError, _regression.FormatSumOfSquares), _regression.DoubleFlag, _output, "", 0)

            ' The lack-of-fit and pure-error rows appear only when PureErrorDF is positive;
            ' lack-of-fit gets the remaining error df, for example 10 - 4 = 6.
            If _regression.PureErrorDF > 0 Then
                AutoReportModule.AppendValues(StringTable.ReadString(1159944), 0, CStr(_regression.DegreesOfFreedom - _regression.PureErrorDF), _regression.DoubleFlag,
                        ListSamples.FormatNumberValue(_regression.LOFSS, _regression.FormatSumOfSquares), _regression.DoubleFlag,
                        ListSamples.FormatNumberValue(_regression.LOFMS, _regression.FormatSumOfSquares), _regression.DoubleFlag,
                        ListSamples.FormatNumberValue(_regression.PureErrorF, _regression.FormatTStatistic), _regression.DoubleFlag,
                        ListSamples.FormatNumberValue(_regression.PureErrorPr, _regression.FormatProbability), _regression.DoubleFlag, _output, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(1159973), 0, CStr(_regression.PureErrorDF), _regression.DoubleFlag,
                        ListSamples.FormatNumberValue(_regression.PureErrorSS, _regression.FormatSumOfSquares), _regression.DoubleFlag,
                        ListSamples.FormatNumberValue(_regression.PureErrorMS, _regression.FormatSumOfSquares), _regression.DoubleFlag, _output, "", 0)
            End If

            If _regression.NoIntercept = 0 Then
                ' This row is added only when NoIntercept is 0, so its df is SampleCount - 1; for
                ' example, 20 samples give 19.
                AutoReportModule.AppendValues(StringTable.ReadString(920082), 0, _regression.SampleCount + _regression.NoIntercept - 1, _regression.DoubleFlag,
                         ListSamples.FormatNumberValue(_regression.TotalSumOfSquaresAlt, _regression.FormatSumOfSquares), _regression.DoubleFlag,
                         ListSamples.FormatNumberValue(_regression.MSEtotal, _regression.FormatSumOfSquares), _regression.DoubleFlag, _output, "", 0)
            End If

            ' This row uses SampleCount as its df and the (2, 2) element of CrossProductMatrix as
            ' its sum of squares.
            AutoReportModule.AppendValues(StringTable.ReadString(525888), 0, _regression.SampleCount, _regression.DoubleFlag,
                     ListSamples.FormatNumberValue(_regression.CrossProductMatrix(2, 2), _regression.FormatSumOfSquares), _regression.DoubleFlag, _output, "", 0)

            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1160021), 0, _output, 0)

            ' The same string is written before and after the mean-square lines, so the two lines
            ' sit between matching bracket lines.
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _output, 0)
            ' When DoubleFlag is 0, the doubles are joined to the text by default string
            ' conversion; otherwise FormatSumOfSquares formats them.
            If _regression.DoubleFlag = 0 Then
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1160096) & _regression.MeanSquaredError &
                         StringTable.ReadString(1160129) & _regression.RootMSE, 0, _output, 0)
            Else
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1160096) & ListSamples.FormatNumberValue(_regression.MeanSquaredError, _regression.FormatSumOfSquares) &
                     StringTable.ReadString(1160129) & ListSamples.FormatNumberValue(_regression.RootMSE, _regression.FormatSumOfSquares), 0, _output, 0)
            End If
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _output, 0)

            If _regression.Warning <> "" Then AutoReportModule.AddFooterText(_regression.Warning, 0, _output, 0)
            If _footnote <> "" Then AutoReportModule.AddFooterText(_footnote, 0, _output, 0)
            If _regression.ComputePower > 0 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1163829) & ListSamples.FormatNumberValue(_regression.Alpha, _regression.FmtAlpha) & StringTable.ReadString(201514), 0, _output, 0)
            End If
            ' A blank footer line is added first, then ShowErrorDetails with code 14 writes to the
            ' same output.
            If _regression.Notes = 1 Then AutoReportModule.AddFooterText("", 0, _output, 0) : RegressionReport3.ShowErrorDetails(14, _output)

            ' Layout runs last, so it covers every row and footer added above.
            AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2,
                     ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
