' Builds two tabular reports with one row per combination of factor levels, written through
' AutoReportModule into _outputState. Each builder sets the column count, writes its heading rows
' and parses the factors. It then loops GroupCount + 1 times: ComputeCurrentIndex selects the slot
' in the per-group arrays, the row's statistics are formatted into _rowValues, and
' PatternTables.AdvanceCombinationInt steps Indices on to the next combination. After the loop,
' the block is given a keep-together layout, and the title, subtitle and footer are cleared.
Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport

	''' <summary>
	''' Writes the count, the per-sample averages of Knots and Bands, and the Leverages and
	''' CookDistances values for each group, all in the Price_App format.
	''' </summary>
	Private Sub BuildPriceReport()
	    ColumnCount = 8
	    CurrentRow = ColumnCount

	    ' Indices 0 to 11 exist; this report fills 2 to 6, and the ratio report fills 2 to 11.
	    ReDim _rowValues(11)
	    Call BuildSummaryRows()
	    Call ParseFactors()

	    ' ComputeCurrentIndex must run first in each pass, because the index depends on the
	    ' combination advanced at the end of the previous pass.
	    For _currentRow = 1 To GroupCount + 1
	        Call ComputeCurrentIndex()
	        _meanRatio = _weightedSums(_currentIndex) / _sampleSizes(_currentIndex)
	        Constant = Knots(_currentIndex) / Bands(_currentIndex)
	        Maximum = 100 / _sampleSizes(_currentIndex) * Weights(_currentIndex) / Bases(_currentIndex)
	        ColumnCount2 = _sampleSizes(_currentIndex)
	        Median = 100 / Bases(_currentIndex) * Numerators(_currentIndex) / ColumnCount2
	        Deviation2 = 100 / _meanRatio * Math.Sqrt(Percentiles(_currentIndex) / ColumnCount2)
	        ' For example, 20 samples with Location 10 give 20 * (1 - 0.2) = 16.
	        MinRatio = ColumnCount2 * (1 - (2 * Location / 100))

	        _rowValues(2) = ColumnCount2
	        _rowValues(3) = ListSamples.FormatNumberValue(Knots(_currentIndex) / ColumnCount2, _ratioFormat.Price_App)
	        _rowValues(4) = ListSamples.FormatNumberValue(Bands(_currentIndex) / ColumnCount2, _ratioFormat.Price_App)
	        _rowValues(5) = ListSamples.FormatNumberValue(Leverages(_currentIndex), _ratioFormat.Price_App)
	        _rowValues(6) = ListSamples.FormatNumberValue(CookDistances(_currentIndex), _ratioFormat.Price_App)

	        ' When headings are shown, a blank row precedes the index-0 row, and CurrentRow is
	        ' bumped to stay in step with the rows appended.
	        If _currentIndex = 0 AndAlso _showHeader Then
	            AutoReportModule.AppendRow(_outputState)
	            CurrentRow = CurrentRow + 1
	        End If

	        ' With headings shown, every group's row is written; otherwise only the row whose
	        ' index is 0 is written.
	        If _showHeader = True Then
	            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _outputState, "", 0)
	        Else
	            If _currentIndex = 0 Then
	                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _outputState, "", 0)
	            End If
	        End If

	        CurrentRow = CurrentRow + 1
	        ' Moves Indices to the next combination, so the next ComputeCurrentIndex returns the
	        ' following group.
	        Call PatternTables.AdvanceCombinationInt(FactorEntryValue.Offset, _groupSizes, Indices, Pagination)

	    Next _currentRow

	    AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

	    ' Runs after the block is laid out, so the cleared texts play no part in it.
	    _reportSubtitle = ""
	    _reportTitle = ""
	    Footer = ""

	End Sub

	''' <summary>
	''' Writes the report title and three heading rows; the interval headings put BandwidthText
	''' between two fixed strings, so they show the current bandwidth.
	''' </summary>
	Private Sub WriteReportHeaders()
	    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(593127), 0, _outputState)
	    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(1385500), 0, "", 0, "", 0, StringTable.ReadString(1385543), 0, "", 0, StringTable.ReadString(850397), 0, StringTable.ReadString(1385582), 0, "", 0, _outputState)
	    AutoReportModule.InvokeWithArguments(FileName, 0, "", 0, StringTable.ReadString(850397), 0, (StringTable.ReadString(982811) + BandwidthText + StringTable.ReadString(1385631)), 0, "", 0, StringTable.ReadString(850397), 0, (StringTable.ReadString(982811) + BandwidthText + StringTable.ReadString(1385631)), 0, "", 0, StringTable.ReadString(1384069), 0, (StringTable.ReadString(982811) + BandwidthText + StringTable.ReadString(1385631)), 0, _outputState)
	    AutoReportModule.InvokeWithArguments(OutputPath, 0, StringTable.ReadString(623568), 0, StringTable.ReadString(11769), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _outputState)

	End Sub

	''' <summary>
	''' For each group, writes the count, three scaled totals, the mean ratio and the Knots/Bands
	''' ratio, each of the two with lower and upper bounds, all multiplied by Multiplier.
	''' </summary>
	Private Sub BuildRatioReport()
	    ColumnCount = 8
	    CurrentRow = ColumnCount

	    ReDim _rowValues(11)
	    Call WriteReportHeaders()
	    Call ParseFactors()

	    For _currentRow = 1 To GroupCount + 1
	        Call ComputeCurrentIndex()
	        ColumnCount2 = _sampleSizes(_currentIndex)
	        _meanRatio = _weightedSums(_currentIndex) / _sampleSizes(_currentIndex)
	        Constant = Knots(_currentIndex) / Bands(_currentIndex)
	        Mean = Knots(_currentIndex) / ColumnCount2
	        Mass = Bands(_currentIndex) / ColumnCount2

	        MinRatio = ColumnCount2 * (1 - (2 * Location / 100))

	        _rowValues(2) = ColumnCount2
	        _rowValues(3) = ListSamples.FormatNumberValue(Multiplier * Bases(_currentIndex), _ratioFormat.RatioStats)
	        _rowValues(4) = ListSamples.FormatNumberValue(Multiplier * Observed(_currentIndex), _ratioFormat.RatioStats)
	        _rowValues(5) = ListSamples.FormatNumberValue(Multiplier * Expected(_currentIndex), _ratioFormat.RatioStats)

	        ' -1.7E+308 remains when there are fewer than two samples or Frequencies is negative.
	        Dim sampleDeviation As Double = 0.0#

	        sampleDeviation = -1.7E+308
	        If ColumnCount2 >= 2 And Frequencies(_currentIndex) >= 0 Then
	            ' Sample standard deviation sqrt(SS / (n - 1)): Frequencies 8 with n = 3 gives 4,
	            ' then 2.
	            sampleDeviation = Frequencies(_currentIndex) / (ColumnCount2 - 1)
	            sampleDeviation = Math.Sqrt(Math.Abs(sampleDeviation))
	        End If
	        ' Half-width = quantile at 1 - (1 - Bandwidth/100)/2 with n - 1 as its second
	        ' argument, times s / sqrt(n); Bandwidth 95 gives probability 0.975.
	        Drift = DistributionFunctions.ComputeQuantile(1 - ((1 - Bandwidth / 100) / 2), ColumnCount2 - 1) * sampleDeviation / Math.Sqrt(ColumnCount2)
	        _rowValues(6) = ListSamples.FormatNumberValue(Multiplier * _meanRatio, _ratioFormat.RatioStats)
	        ' A single sample has no spread, so both bounds are left blank.
	        If ColumnCount2 = 1 Then
	            _rowValues(7) = ""
	            _rowValues(8) = ""
	        Else
	            _rowValues(7) = ListSamples.FormatNumberValue(Multiplier * (_meanRatio - Drift), _ratioFormat.RatioStats)
	            _rowValues(8) = ListSamples.FormatNumberValue(Multiplier * (_meanRatio + Drift), _ratioFormat.RatioStats)
	        End If

	        Jitter = DistributionFunctions.ComputeQuantile(1 - ((1 - Bandwidth / 100) / 2), ColumnCount2 - 1)
	        ' The interval for Constant (sum of Knots over sum of Bands) uses Ticks2 -
	        ' 2*Constant*Widths + Constant^2*Knees under the root, divided by the mean of Bands
	        ' times sqrt(n(n - 1)).
	        Spread2 = Jitter * Math.Sqrt(Ticks2(_currentIndex) - (2 * Constant * Widths(_currentIndex)) + (Constant ^ 2 * Knees(_currentIndex))) / (Mass * Math.Sqrt(CDbl(ColumnCount2) * (ColumnCount2 - 1)))
	        _rowValues(9) = ListSamples.FormatNumberValue(Multiplier * Constant, _ratioFormat.RatioStats)
	        If ColumnCount2 = 1 Then
	            _rowValues(10) = ""
	            _rowValues(11) = ""
	        Else
	            _rowValues(10) = ListSamples.FormatNumberValue(Multiplier * (Constant - Spread2), _ratioFormat.RatioStats)
	            _rowValues(11) = ListSamples.FormatNumberValue(Multiplier * (Constant + Spread2), _ratioFormat.RatioStats)
	        End If

	        ' Uses the same heading and index-0 rules as the price report, but writes eleven
	        ' columns.
	        If _currentIndex = 0 AndAlso _showHeader Then
	            AutoReportModule.AppendRow(_outputState)
	            CurrentRow = CurrentRow + 1
	        End If

	        If _showHeader = True Then
	            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _rowValues(7), _decimalPlaces, _rowValues(8), _decimalPlaces, _rowValues(9), _decimalPlaces, _rowValues(10), _decimalPlaces, _rowValues(11), _decimalPlaces, _outputState, "", 0)
	        Else
	            If _currentIndex = 0 Then
	                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _rowValues(7), _decimalPlaces, _rowValues(8), _decimalPlaces, _rowValues(9), _decimalPlaces, _rowValues(10), _decimalPlaces, _rowValues(11), _decimalPlaces, _outputState, "", 0)
	            End If
	        End If

	        CurrentRow = CurrentRow + 1
	        ' Advances the combination for the next pass.
	        Call PatternTables.AdvanceCombinationInt(FactorEntryValue.Offset, _groupSizes, Indices, Pagination)

	    Next _currentRow
	    ' Applies the same layout settings as the price report.
	    AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

	    _reportSubtitle = ""
	    _reportTitle = ""
	    Footer = ""

	End Sub

End Class

End Namespace
