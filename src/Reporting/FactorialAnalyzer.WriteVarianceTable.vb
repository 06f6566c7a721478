' Builds an analysis-of-variance style table for a factorial model and writes it to the report
' through AutoReportModule. The three methods share state through class fields rather than
' parameters. ComputeLayout parses the caption into term indexes to pool and sets
' _residualVariance and ItemCount. WriteVarianceTable then uses those two fields as the error mean
' square and its degrees of freedom. It walks terms 1 to LevelColumnCount, calling BuildPageName
' with CharIndex2 set to each term.
Namespace Reporting
Partial Friend NotInheritable Class FactorialAnalyzer


	''' <summary>
	''' Sets _reportText to the row label for term CharIndex2, reading RowIndexes and ColumnWidth as
	''' filled by ComputeLayout.
	''' </summary>
	Private Sub BuildPageName()


		_reportText = _factorLabels(CharIndex2)
		' Keeps only the text before the separator; InStr gives 0 when it is absent or 1 when it
		' leads, and the label then stays whole.
		IndentLevel = InStr(_reportText, StringTable.ReadString(393449))
		If IndentLevel > 1 Then _reportText = Strings.Left(_reportText, IndentLevel - 1)
		If Len(_reportText) = 1 Then
			' A one-letter label maps to a factor by letter position ("A", code 65, gives 1; "C"
			' gives 3); the factor name is appended only for numbers from 1 to FirstRowIndex − 1.
			BorderWidth = Asc(_reportText) - 64
			If BorderWidth > 0 And BorderWidth < GlobalSettings.FirstRowIndex Then _reportText = _reportText + StringTable.ReadString(49839) + ProcDataHelpers.GetVarDisplayName(ColumnFactors(BorderWidth), Left, 0) + StringTable.ReadString(37224)
		End If


		' Terms listed in RowIndexes get a suffix; Exit For adds it once even when an index was
		' entered twice.
		If ColumnWidth > 0 Then
			For IndentLevel = 1 To ColumnWidth
				If RowIndexes(IndentLevel) = CharIndex2 Then
					_reportText = _reportText + StringTable.ReadString(195739)
					Exit For


				End If
			Next


		End If

	End Sub

	Private Sub ComputeLayout()


		' ColumnWidth counts accepted indexes and stays 0 for an empty caption, which disables
		' pooling below.
		ColumnWidth = 0
		If Len(CaptionText) > 0 Then
			' Three separators and Values.PrimaryText are all replaced by one string before
			' SplitOnSpaces; RowHeight is the token count, and tokens are read from index 1.
			CaptionText = UCase(CaptionText)
			CaptionText = ListSamples.ReplaceWithMode(1, CaptionText, StringTable.ReadString(393449), StringTable.ReadString(50523))
			CaptionText = ListSamples.ReplaceWithMode(1, CaptionText, StringTable.ReadString(37484), StringTable.ReadString(50523))
			CaptionText = ListSamples.ReplaceWithMode(1, CaptionText, StringTable.ReadString(78222), StringTable.ReadString(50523))
			CaptionText = ListSamples.ReplaceWithMode(1, CaptionText, Values.PrimaryText, StringTable.ReadString(50523))
			ColumnLabels = New String(1) {}
			RowHeight = SeriesModule.SplitOnSpaces(CaptionText, ColumnLabels)


			RowIndexes = New Integer(LevelColumnCount + 5000) {}
			ColumnWidth = 0
			ChartHelpers.PollForCancel()


			For IndentLevel = 1 To RowHeight
				Kurtosis = SpecialFunctions.ParseDouble(ColumnLabels(IndentLevel))
				' A token outside 1 to LevelColumnCount sets ErrorMessage and returns at once,
				' skipping the residual calculation; CInt rounds values such as 2.6 to 3.
				If Kurtosis < 1.0# Or Kurtosis > LevelColumnCount Then
					ErrorMessage = StringTable.ReadString(1055120) + ColumnLabels(IndentLevel) + StringTable.ReadString(1055147)
					Exit Sub
				End If
				ColumnWidth = ColumnWidth + 1
				RowIndexes(ColumnWidth) = CInt(Kurtosis)


			Next
		End If


		' Sums SampleCount/4 times each listed term's squared value: SampleCount 8 and values 3
		' and 1 give 2·9 + 2·1 = 20; a repeated index counts twice.
		Quartile3 = 0.0#
		If ColumnWidth > 0 Then
			For CharIndex2 = 1 To ColumnWidth
				Quartile3 = Quartile3 + SampleCount / 4.0# * SourceValues(RowIndexes(CharIndex2)) * SourceValues(RowIndexes(CharIndex2))
			Next
		End If


		' Residual degrees of freedom: SampleCount minus one per term minus one, e.g. 16 − (7 + 1)
		' = 8.
		ItemCount = SampleCount - (LevelColumnCount + 1)
		If ItemCount = 0 Then _residualVariance = 0.0#
		' A positive MaxBarHeight overrides the residual variance, with degrees taken as an
		' absolute value from PanelObjects(131).
		If MaxBarHeight > 0.0# Then
			_residualVariance = MaxBarHeight
			ItemCount = CInt(System.Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(131).V(0))))
		ElseIf ColumnWidth > 0 Then
			' Pooling merges sums of squares: variance 2 on 4 degrees plus Quartile3 6 from two
			' terms gives (8 + 6) / 6 ≈ 2.33 on 6 degrees.
			_residualVariance = _residualVariance * ItemCount + Quartile3
			ItemCount = ItemCount + ColumnWidth
			_residualVariance = _residualVariance / ItemCount

		End If


	End Sub

	Private Sub WriteVarianceTable()


		' ClampMin starts at the error sum of squares and gains each term's sum in the loop for
		' the final row; Skewness collects terms whose label contains a marker.
		ClampMin = _errorSumOfSquares
		ValueStep = _totalSumOfSquares - SampleCount * _grandMean * _grandMean
		Tag = ValueStep
		GroupCount = 0
		Skewness = 0.0#


		AutoReportModule.SetReportTitleOnly(PageTitles(6) + ProcDataHelpers.FormatValueLabel(Left, 0.0#, 0, PanelIndex), 0, CurrentCell)
		AutoReportModule.WriteSectionList(1, 6, FirstSectionFlags, _sectionLists)
		If DisplayMode > 0 Then
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1055236), 0, ProcDataHelpers.FormatValueLabel(Left, 0.0#, 0, DisplayMode), 0, CurrentCell, 3)
		End If
		AutoReportModule.ApplyRulerJustifications(Rulers(3), CurrentCell)
		AutoReportModule.Invoke(StringTable.ReadString(825464), 0, StringTable.ReadString(825464), 0, "", 0, StringTable.ReadString(207229), 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1055251), 0, CurrentCell)
		AutoReportModule.Invoke(StringTable.ReadString(834490), 0, StringTable.ReadString(66319), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(923849), 0, CurrentCell)


		' Each term has one degree of freedom: Median is its sum of squares, StdDeviation its
		' ratio to the residual variance, MeanValue 1 − F-CDF(ratio, 1, ItemCount).
		For CharIndex2 = 1 To LevelColumnCount
			SampleSize = 1
			Quartile1 = SampleCount / 4.0# * SourceValues(CharIndex2) * SourceValues(CharIndex2)
			Median = Quartile1
			ClampMin = ClampMin + Quartile1
			If InStr(_factorLabels(CharIndex2), StringTable.ReadString(826591)) > 0 Then
				Skewness = Skewness + Quartile1
			End If
			If _residualVariance > 0.0# Then
				UpperFence = _residualVariance
				LowerFence = 1.0#
				Threshold = ItemCount
				If Threshold = 0.0# Then UpperFence = 0.0#
				If UpperFence > 0.0# Then
					StdDeviation = Median / UpperFence
					LowerFence = SampleSize
					If StdDeviation > 0.0# Then
						MeanValue = 1.0# - DistributionFunctions.FDistributionCdf(StdDeviation, LowerFence, Threshold)
					Else
						MeanValue = 1.0#
					End If
				End If
			Else
				' Without a residual variance both become a large negative marker, so the first
				' format is chosen whenever ChartScale exceeds it.
				StdDeviation = -1.7E+308
				MeanValue = -1.7E+308
			End If


			BuildPageName()
			' The ratio is checked against ChartScale first, then the probability against
			' MinBarHeight.
			If StdDeviation < GlobalSettings.ChartScale Then
				DefaultFormat = StringTable.ReadString(932995)
			ElseIf MeanValue < MinBarHeight Then
				DefaultFormat = StringTable.ReadString(202321)
			Else
				DefaultFormat = StringTable.ReadString(202328)
			End If
			AutoReportModule.AppendValues(CStr(CharIndex2), 0, _reportText, 0, StringTable.ReadString(28406), 0, ListSamples.FormatNumberValue(Median, Subtitle), Precision2, ListSamples.FormatNumberValue(StdDeviation, StringTable.ReadString(933700)), Precision2, ListSamples.FormatNumberValue(MeanValue, StringTable.ReadString(917563)), Precision2, DefaultFormat, 0, CurrentCell, "", 0)
		Next


		' The marked-term sum is averaged over ModelOrder − 1 degrees; no row is written when
		' ModelOrder is 1 or less.
		If ModelOrder > 1 Then
			Quartile1 = Skewness / (ModelOrder - 1)
			AutoReportModule.AppendValues("", 0, StringTable.ReadString(826591), 0, CStr(ModelOrder - 1), 0, ListSamples.FormatNumberValue(Quartile1, Subtitle), Precision2, CurrentCell, "", 0)
		End If
		' Uses ItemCount and _residualVariance after any override or pooling; the next row uses
		' SampleCount − 1 degrees.
		AutoReportModule.AppendValues("", 0, StringTable.ReadString(294830), 0, CStr(ItemCount), 0, ListSamples.FormatNumberValue(_residualVariance, Subtitle), Precision2, CurrentCell, "", 0)
		AutoReportModule.AppendValues("", 0, StringTable.ReadString(525888), 0, CStr(SampleCount - 1), 0, ListSamples.FormatNumberValue(ClampMin, Subtitle), Precision2, CurrentCell, "", 0)


		' The footer matches the residual source from ComputeLayout, override before pooling;
		' neither adds nothing.
		If MaxBarHeight > 0.0# Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1055278), 0, CurrentCell, 0)
		ElseIf ColumnWidth > 0 Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1055405), 0, CurrentCell, 0)
		End If


		AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, CurrentCell)
		AutoReportModule.ApplyKeepTogetherLayout(CurrentCell, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)


	End Sub


End Class
End Namespace
