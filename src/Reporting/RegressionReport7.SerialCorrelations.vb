' Builds the serial-correlation section of the regression report in two tables, both written
' through AutoReportModule into the shared _reportState. The first table lists 24 lagged
' correlations from Values in three lag columns and flags values whose z-score is large. The
' second table runs the Durbin-Watson test on _linReg.DurbinWatsonTest and prints the statistic
' with its positive and negative autocorrelation probabilities. Each table gets its title and
' header rows first, then its data rows, then justification and the keep-together layout call that
' closes the block.
Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport7

        Private Sub BuildReport()
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(888917), 0, _reportState)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, _reportState)
            AutoReportModule.Invoke(StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, _reportState)
            ' Eight rows by three columns cover lags 1 to 24: for Index = 3 the row shows lags 3,
            ' 11 and 19, read from Values(3), Values(11) and Values(19).
            For Index = 1 To 8
                ' Only elements 1 to 3 are used, and the array is reallocated each pass so no cell
                ' carries over from the previous row.
                ReDim Results(3)
                Results(1) = ListSamples.FormatNumberValue(Values(Index), _linReg.FormatRSquared)
                ' -1.7E+308 marks a lag with no correlation. It is still formatted, but it gets no
                ' z-score and no flag.
                If Values(Index) <> -1.7E+308 Then
                    ' The second argument is the sample count minus the lag. With SampleCount =
                    ' 50, the lags 3, 11 and 19 pass 47, 39 and 31.
                    Dim zValue As Double = RegressionReport3.CorrelationZScore(Values(Index), _linReg.SampleCount - Index)
                    ' 1.645 is the standard normal two-sided 10% critical value. A correlation
                    ' whose |z| exceeds it gets the marker string appended.
                    If Abs(zValue) > 1.645 Then
                        Results(1) = Results(1) & StringTable.ReadString(195739)
                    End If
                End If
                Results(2) = ListSamples.FormatNumberValue(Values(Index + 8), _linReg.FormatRSquared)
                If Values(Index + 8) <> -1.7E+308 Then
                    Dim zValue2 As Double = RegressionReport3.CorrelationZScore(Values(Index + 8), _linReg.SampleCount - Index - 8)
                    If Abs(zValue2) > 1.645 Then
                        Results(2) = Results(2) & StringTable.ReadString(195739)
                    End If
                End If
                Results(3) = ListSamples.FormatNumberValue(Values(Index + 16), _linReg.FormatRSquared)
                If Values(Index + 16) <> -1.7E+308 Then
                    Dim zValue3 As Double = RegressionReport3.CorrelationZScore(Values(Index + 16), _linReg.SampleCount - Index - 16)
                    If Abs(zValue3) > 1.645 Then
                        Results(3) = Results(3) & StringTable.ReadString(195739)
                    End If
                End If
                ' Each lag number is written next to its formatted correlation, giving six cells
                ' per row.
                AutoReportModule.AppendValues(Index, _linReg.DoubleFlag, Results(1), _linReg.DoubleFlag, Index + 8, _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Index + 16, _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, _reportState, "", 0)
            Next
            If _linReg.Notes = 1 Then
                RegressionReport3.ShowErrorDetails(15, _reportState)
            End If
            ' The three correlation columns (2, 4, 6) are centred before the block is laid out.
            AutoReportModule.SetColumnJustifications(New Integer() {2, 4, 6}, MatrixPrintHelpers.Defaults.Center, _reportState)
            AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1160151), 0, _reportState)
            ' The row limit from GlobalSettings caps the sample size the Durbin-Watson bounds
            ' routine is allowed to handle.
            _linReg.DurbinWatsonTest.MaxN = GlobalSettings.MaximumRowHeight
            ' When the samples exceed that limit, only a message quoting both numbers is printed.
            ' The block is then closed and the method returns, so no statistic or probabilities
            ' appear.
            If _linReg.DurbinWatsonTest.MaxN < _linReg.SampleCount Then
                AutoReportModule.AppendFormattedNumber("", 0, _reportState, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1160234) & CStr(GlobalSettings.MaximumRowHeight) & StringTable.ReadString(1160339) & CStr(_linReg.SampleCount), 0, _reportState, 3)
                AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
                Exit Sub
            End If
            _linReg.DurbinWatsonTest.XType = 1
            ' This call fills DW, PosProb and NegProb on _linReg.DurbinWatsonTest, which the rows
            ' below read. It uses the sample count, the intercept setting, _xValues and
            ' Covariance.
            DurbinWatsonBounds.ComputeProbabilities(CInt(_linReg.SampleCount), 1, _linReg.NoIntercept, _xValues, Covariance, _linReg.DurbinWatsonTest)
            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1160625), 0, _reportState)
            AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1160664), 0, _reportState)
            AutoReportModule.AppendValues(StringTable.ReadString(888732), 0, ListSamples.FormatNumberValue(_linReg.DurbinWatsonTest.DW, StringTable.ReadString(935199)), _linReg.DoubleFlag, _reportState, "", 0)
            ' A negative probability leaves the conclusion cell blank. A probability below Alpha1
            ' selects one conclusion string, and any other value selects the other.
            If _linReg.DurbinWatsonTest.PosProb < 0 Then
                Conclusion = ""
            ElseIf _linReg.DurbinWatsonTest.PosProb < _linReg.Alpha1 Then
                Conclusion = StringTable.ReadString(202321)
            Else
                Conclusion = StringTable.ReadString(202328)
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(1160695), 0, ListSamples.FormatNumberValue(_linReg.DurbinWatsonTest.PosProb, _linReg.FormatProbability), _linReg.DoubleFlag, Conclusion, 0, _reportState, "", 0)
            ' The negative-autocorrelation row uses the same three-way choice as the positive row,
            ' applied to NegProb.
            If _linReg.DurbinWatsonTest.NegProb < 0 Then
                Conclusion = ""
            ElseIf _linReg.DurbinWatsonTest.NegProb < _linReg.Alpha1 Then
                Conclusion = StringTable.ReadString(202321)
            Else
                Conclusion = StringTable.ReadString(202328)
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(1160776), 0, ListSamples.FormatNumberValue(_linReg.DurbinWatsonTest.NegProb, _linReg.FormatProbability), _linReg.DoubleFlag, Conclusion, 0, _reportState, "", 0)
            If _linReg.Notes = 1 Then
                RegressionReport3.ShowErrorDetails(16, _reportState)
            End If
            ' Only the conclusion column is left-justified, and the block is closed with centre
            ' alignment instead of the left alignment used for the first table.
            AutoReportModule.SetColumnJustificationAt(3, MatrixPrintHelpers.Defaults.Left, _reportState)
            AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub
    End Class
End Namespace
