' Writes two report sections into _output: a table of 24 correlations by lag, then a Durbin-Watson
' result. BuildReport first fills eight rows of three lag/value pairs, appending a marker to
' values whose z score is large enough. It then caps the Durbin-Watson sample size and stops early
' with a message if the sample is too big. Otherwise it fills _regression.DurbinWatsonTest through
' DurbinWatsonBounds and prints positive and negative rows. Notes = 1 adds detail blocks 15 and 16
' after the two tables.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport2

        Private Sub BuildReport()
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1164065), 0, _output)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, _output)
            AutoReportModule.Invoke(StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, _output)

            ' Row r holds lags r, r+8 and r+16 from _plotObjects, so the 8 rows cover lags 1 to
            ' 24. For example, row 3 shows lags 3, 11 and 19.
            For _rowIndex = 1 To 8
                ' A new array per row keeps text from the previous row out of this one. Only
                ' indices 1 to 3 are used.
                ReDim _dfValues(3)

                _dfValues(1) = ListSamples.FormatNumberValue(_plotObjects(_rowIndex), _regression.FormatRSquared)
                ' -1.7E+308 marks a value with no correlation. It is still formatted, but the z
                ' test is skipped for it.
                If _plotObjects(_rowIndex) <> -1.7E+308 Then
                    ' The count passed is SampleCount minus the lag. With SampleCount 50, row 3
                    ' passes 47 here, then 39 and 31 in the next two blocks.
                    Dim zScore1 As Double = RegressionReport3.CorrelationZScore(_plotObjects(_rowIndex), _regression.SampleCount - _rowIndex)
                    ' Only |z| strictly above 1.645 gets the marker. A z of -2.0 is marked, but
                    ' 1.645 or 1.5 is not.
                    If Math.Abs(zScore1) > 1.645 Then
                        _dfValues(1) = _dfValues(1) & StringTable.ReadString(195739)
                    End If
                End If

                _dfValues(2) = ListSamples.FormatNumberValue(_plotObjects(_rowIndex + 8), _regression.FormatRSquared)
                If _plotObjects(_rowIndex + 8) <> -1.7E+308 Then
                    Dim zScore2 As Double = RegressionReport3.CorrelationZScore(_plotObjects(_rowIndex + 8), _regression.SampleCount - _rowIndex - 8)
                    If Math.Abs(zScore2) > 1.645 Then
                        _dfValues(2) = _dfValues(2) & StringTable.ReadString(195739)
                    End If
                End If

                _dfValues(3) = ListSamples.FormatNumberValue(_plotObjects(_rowIndex + 16), _regression.FormatRSquared)
                If _plotObjects(_rowIndex + 16) <> -1.7E+308 Then
                    Dim zScore3 As Double = RegressionReport3.CorrelationZScore(_plotObjects(_rowIndex + 16), _regression.SampleCount - _rowIndex - 16)
                    If Math.Abs(zScore3) > 1.645 Then
                        _dfValues(3) = _dfValues(3) & StringTable.ReadString(195739)
                    End If
                End If

                ' Each call adds one row in lag, value, lag, value, lag, value order, and the lags
                ' are printed as plain integers.
                AutoReportModule.AppendValues(_rowIndex, _regression.DoubleFlag, _dfValues(1), _regression.DoubleFlag, _rowIndex + 8, _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _rowIndex + 16, _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _output, "", 0)
            Next

            If _regression.Notes = 1 Then
                RegressionReport3.ShowErrorDetails(15, _output)
            End If

            ' These are the 2nd, 4th and 6th cells of each appended row, which hold the formatted
            ' values.
            Dim columns() As Integer = {2, 4, 6}
            AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, _output)
            AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1160151), 0, _output)
            ' MaxN is reset from the global limit on every call, so an earlier run does not affect
            ' this one.
            _regression.DurbinWatsonTest.MaxN = GlobalSettings.MaximumRowHeight
            ' A sample larger than the limit skips the probability calculation. For example, a
            ' limit of 1000 with 1200 samples prints the two-part message and returns.
            If _regression.DurbinWatsonTest.MaxN < _regression.SampleCount Then
                AutoReportModule.AppendFormattedNumber("", 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1160234) & CStr(GlobalSettings.MaximumRowHeight) & StringTable.ReadString(1160339) & CStr(_regression.SampleCount), 0, _output, 3)
                ' The block is laid out before returning, so the message gets the same layout as
                ' the finished table.
                AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Exit Sub
            End If

            _regression.DurbinWatsonTest.XType = 1
            ' ComputeProbabilities receives the whole test object after XType is set. The code
            ' reads DW, PosProb and NegProb from it afterwards.
            DurbinWatsonBounds.ComputeProbabilities(CInt(_regression.SampleCount), 1, _regression.NoIntercept, _rankedY, _covarianceMatrix, _regression.DurbinWatsonTest)

            AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, "", 0, _output)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1164128), 0, "", 0, StringTable.ReadString(822485), 0, _output)
            AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(1164155), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_regression.Alpha1, _regression.FmtAlpha) & StringTable.ReadString(244240), 0, _output)

            ' A negative probability leaves the label blank. A value below Alpha1 gets one label,
            ' and anything at or above Alpha1 gets the other.
            If _regression.DurbinWatsonTest.PosProb < 0 Then
                _currentLabel = ""
            ElseIf _regression.DurbinWatsonTest.PosProb < _regression.Alpha1 Then
                _currentLabel = StringTable.ReadString(202321)
            Else
                _currentLabel = StringTable.ReadString(202328)
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(1164180), 0, ListSamples.FormatNumberValue(_regression.DurbinWatsonTest.DW, _regression.FormatTStatistic), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.DurbinWatsonTest.PosProb, _regression.FormatProbability), _regression.DoubleFlag, _currentLabel, 0, _output, "", 0)

            If _regression.DurbinWatsonTest.NegProb < 0 Then
                _currentLabel = ""
            ElseIf _regression.DurbinWatsonTest.NegProb < _regression.Alpha1 Then
                _currentLabel = StringTable.ReadString(202321)
            Else
                _currentLabel = StringTable.ReadString(202328)
            End If
            ' This row repeats the same DW statistic but pairs it with NegProb and its own label.
            AutoReportModule.AppendValues(StringTable.ReadString(1164245), 0, ListSamples.FormatNumberValue(_regression.DurbinWatsonTest.DW, _regression.FormatTStatistic), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.DurbinWatsonTest.NegProb, _regression.FormatProbability), _regression.DoubleFlag, _currentLabel, 0, _output, "", 0)

            If _regression.Notes = 1 Then
                RegressionReport3.ShowErrorDetails(16, _output)
            End If

            ' Only the fourth column, which holds the label text, is left-justified before the
            ' block is laid out centred.
            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _output)
            AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
