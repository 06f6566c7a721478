' Writes one residual or influence listing of a regression report into _output, with the kind of
' listing chosen by _activeSectionKind. WriteReport3 first picks the section list, sets
' _regression.ResidFlag and estimates the extra rows needed, and it gives up if that estimate
' exceeds GlobalSettings.DefaultRowHeight. It then walks the used rows, or the X values for kinds
' 13 and 14, and loads each one through RegressionReport3. It formats the chosen statistics into
' _dfValues and appends them as one output row, printing the header block just before the first
' row that passes the kind's filter. Notes, column spacing or formats and the final layout follow,
' in that order, once all rows are in _output.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport2

	''' <summary>
	''' Works entirely through class fields. It needs _regression, _rowData, _output, _rulers,
	''' _factorNames and _sectionLists set up beforehand, and it takes _activeSectionKind as the
	''' choice of listing. It overwrites _pageIndex, _bootstrapCount, _stepCount, _dfValues and
	''' _regression.ResidFlag as working state.
	''' </summary>
	Private Sub WriteReport3()
		Dim sectionIndex As Integer
		' In the first Select this holds the same section number as sectionIndex; the Case Else
		' read later reuses it as the source row number.
		Dim itemIndex As Integer
		' Set to 1 for the header block, and to 1 or 2 for the notes of kinds 13 and 14.
		Dim blockNumber As Integer
		' Holds the absolute value that each bar gauge in kinds 6 to 8 is drawn from.
		Dim Ordi As Double

		'Filter
			_pageIndex = _regression.NRowsUsed

		'Set Column Numbers
			Select Case _activeSectionKind

				' Each kind picks its section list (the same number is passed twice), sets
				' ResidFlag and estimates ExtraRows. The estimate is a fixed margin plus one line
				' per row plus an allowance per note; for kind 1 with 40 used rows and Notes = 1
				' that is 5 + 40 + 3 = 48.
				Case 1
					sectionIndex = 18
					itemIndex = 18
					AutoReportModule.WriteSectionList(sectionIndex, itemIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 1

					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NRowsUsed + _regression.Notes * 3

				' Passes itemIndex before sectionIndex, unlike kind 1, but both hold 19, so the
				' call receives the same pair either way.
				Case 2
					itemIndex = 19
					sectionIndex = 19
					AutoReportModule.WriteSectionList(itemIndex, sectionIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 2

					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NRowsUsed + _regression.Notes * 3

				Case 3
					itemIndex = 17
					sectionIndex = 17
					AutoReportModule.WriteSectionList(itemIndex, sectionIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 3

					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NRowsUsed + _regression.Notes * 3

				Case 4

					itemIndex = 15
					sectionIndex = 15
					AutoReportModule.WriteSectionList(itemIndex, sectionIndex, _rowLimit, _sectionLists)

					' This kind allows 4 + rows + 9 lines per note and sets ResidFlag after the
					' estimate rather than before; the order does not matter since neither reads
					' the other.
					GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _regression.NRowsUsed + _regression.Notes * 9
					_regression.ResidFlag = 4

				Case 5
					itemIndex = 20
					sectionIndex = 20
					AutoReportModule.WriteSectionList(itemIndex, sectionIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 5

					GlobalSettings.CurrentSheetFormat.ExtraRows = 3 + _regression.NRowsUsed + _regression.Notes * 7

				' Kinds 6, 7, 8, 13 and 14 set ResidFlag to 0 rather than to their own kind
				' number.
				Case 6
					sectionIndex = 11
					itemIndex = 11
					AutoReportModule.WriteSectionList(sectionIndex, itemIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 0

					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NRowsUsed + _regression.Notes * 6

				Case 7

					sectionIndex = 12
					itemIndex = 12
					AutoReportModule.WriteSectionList(sectionIndex, itemIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 0

					GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _regression.NRowsUsed + _regression.Notes * 12

				Case 8
					sectionIndex = 14
					itemIndex = 14
					AutoReportModule.WriteSectionList(sectionIndex, itemIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 0

					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NRowsUsed + _regression.Notes * 6

				Case 9
					sectionIndex = 22
					itemIndex = 22
					AutoReportModule.WriteSectionList(sectionIndex, itemIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 9

					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NRowsUsed + _regression.Notes * 3

				Case 10
					sectionIndex = 23
					itemIndex = 23

					AutoReportModule.WriteSectionList(sectionIndex, itemIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 10

					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NRowsUsed + _regression.Notes * 3

				' Reuses section list 23 from kind 10, but keeps its own ResidFlag of 11 and a
				' note allowance of 4 lines.
				Case 11
					sectionIndex = 23
					itemIndex = 23
					AutoReportModule.WriteSectionList(sectionIndex, itemIndex, _rowLimit, _sectionLists)


					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NRowsUsed + _regression.Notes * 4
					_regression.ResidFlag = 11

				Case 12
					sectionIndex = 54
					itemIndex = 54
					AutoReportModule.WriteSectionList(sectionIndex, itemIndex, _rowLimit, _sectionLists)

					' Kind 12 sets ResidFlag to 3, the same value kind 3 uses.
					_regression.ResidFlag = 3


					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NRowsUsed + _regression.Notes * 2

				Case 13
					sectionIndex = 59
					itemIndex = 59
					AutoReportModule.WriteSectionList(sectionIndex, itemIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 0

					' These listings have one line per X value, so both the estimate and the loop
					' bound use NXVals instead of NRowsUsed.
					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NXVals + _regression.Notes * 3
					_pageIndex = _regression.NXVals

				Case 14
					sectionIndex = 60
					itemIndex = 60
					AutoReportModule.WriteSectionList(sectionIndex, itemIndex, _rowLimit, _sectionLists)

					_regression.ResidFlag = 0

					GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _regression.NXVals + _regression.Notes * 3
					_pageIndex = _regression.NXVals

			End Select

			' Abandons the listing before anything is written when the estimated row count is
			' larger than DefaultRowHeight; ResidFlag and ExtraRows keep the values set above.
			If GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.DefaultRowHeight Then
				Exit Sub
			End If

			' Counts the rows written so far. Starting from 0 makes the header block print just
			' before the first row that passes the filter, and not at all if no row passes.
			_bootstrapCount = 0

		'Write data
			If _pageIndex = 0 Then Exit Sub
			' With AllRows = 1 and a positive _columnCount, the loop is capped at the smaller of
			' the two; for example, 250 rows and a _columnCount of 100 give 100 steps.
			If _regression.AllRows = 1 And _columnCount > 0 Then _pageIndex = SpecialFunctions.MinOf(_pageIndex, _columnCount)
			' The loop variable is the class field _stepCount, not a local, so its last value
			' stays in the field after the loop ends.
			For _stepCount = 1 To _pageIndex
				'Allow Click
					If _stepCount Mod 100 = 0 Then
					' On each 100th step ChartHelpers gets a chance to check for a cancel request,
					' so long listings stay interruptible.
					ChartHelpers.PollForCancel()
					End If
				'Select Case
					Select Case _activeSectionKind

						Case 13, 14
							' Kinds 13 and 14 step through X values rather than data rows, indexed
							' directly by _stepCount.
							_rowData.IntervalScale = _regression.XVals(_stepCount)
							' Setting IntervalSpread to -1.7e308 makes the text-stage test
							' IntervalSpread = -1.7e+308 true. For these two kinds, each X value
							' is therefore written whatever AllRows holds.
							_rowData.IntervalSpread = -1.7e308   'Tmp code
							RegressionReport3.ComputeInfluenceDiagnostics(_regression, _rowData)

						' Kind 15 only loads the X value; the text stage below has no branch for
						' this kind, so no row text is produced for it.
						Case 15
							_rowData.IntervalScale = _regression.XVals(_stepCount)

						Case Else
							' Maps the step to a source row number through RowUsed, reusing
							' itemIndex to hold it.
							itemIndex = _regression.RowUsed(_stepCount)

							' Hands that row, together with the regression's variable indexes,
							' weights and descriptors, to ReadRegressionInputs along with
							' _rowData's interval fields. ComputeInfluenceDiagnostics then runs on
							' the same _rowData that the text stage formats.
							RegressionReport3.ReadRegressionInputs(itemIndex, _regression.VariableCount, _regression.ValueDescriptors, _colValues, _regression.XVariableIndex, _regression.YVariableIndex, _regression.FVariableIndex, _regression.Wv, _rowData.IntervalScale, _rowData.IntervalSpread, _rowData.IntervalStdError, _rowData.IntervalRatio, _rowValues)
							RegressionReport3.ComputeInfluenceDiagnostics(_regression, _rowData)

					End Select
				'Fill Text

					ReDim _dfValues(8)

					' The ReDim just above gives slots 0 to 8 and clears the previous row's
					' strings. A slot that a branch fills only on some rows (slot 7 in kinds 3 and
					' 5, slots 6 and 7 in kind 12) is therefore left unset instead of repeating
					' the earlier row. Slot 0 is never filled.
					Select Case _activeSectionKind
						Case 1
							' A row is listed when AllRows = 1 or when IntervalSpread equals
							' -1.7e+308. Otherwise the step is skipped silently and
							' _bootstrapCount does not grow.
							If _regression.AllRows = 1 Or _rowData.IntervalSpread = -1.7e+308 Then

							' Header block 1 is printed only on the first listed row; the colon
							' keeps both statements under the single-line If.
							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							' The first column is the source row number from RowUsed, not the step
							' count, so the listing shows the original numbering even when RowUsed
							' skips values.
							_dfValues(1) = _regression.RowUsed(_stepCount)

							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.IntervalSpread, _regression.FormatY)
							_dfValues(4) = ListSamples.FormatNumberValue(_rowData.CenterStdError, _regression.FormatY)
							' Kind 1 takes its last three values from CenterUpperLimitType, kind 2
							' from CenterLowerLimitType and kind 11 from CenterLimitType; apart
							' from that the three branches format the same fields.
							_dfValues(5) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterUpperLimitType.StdError), _regression.FormatStandardError)
							_dfValues(6) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterUpperLimitType.Lower), _regression.FormatY)
							_dfValues(7) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterUpperLimitType.Upper), _regression.FormatY)
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 2
							If _regression.AllRows = 1 Or _rowData.IntervalSpread = -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)

							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.IntervalSpread, _regression.FormatY)
							_dfValues(4) = ListSamples.FormatNumberValue(_rowData.CenterStdError, _regression.FormatY)
							_dfValues(5) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterLowerLimitType.StdError), _regression.FormatStandardError)
							_dfValues(6) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterLowerLimitType.Lower), _regression.FormatY)
							_dfValues(7) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterLowerLimitType.Upper), _regression.FormatY)
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 3
							If _regression.AllRows = 1 Or _rowData.IntervalSpread = -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)

							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.IntervalSpread, _regression.FormatY)
							_dfValues(4) = ListSamples.FormatNumberValue(_rowData.CenterStdError, _regression.FormatY)
							_dfValues(5) = ListSamples.FormatNumberValue(_rowData.IntervalMean, _regression.FmtRes)
							_dfValues(6) = ListSamples.FormatNumberValue(_rowData.IntervalEstimate, _regression.FormatStandardDeviation)
							' The percentage column is filled only when |IntervalSpread| exceeds
							' ChartScale and neither value is -1.7e+308. For example, IntervalMean
							' 2 and IntervalSpread 50 give |2 / 50| * 100 = 4; otherwise slot 7
							' stays unset from the ReDim.
							If Abs(_rowData.IntervalSpread) > GlobalSettings.ChartScale And _rowData.IntervalSpread <> -1.7e+308 And _rowData.IntervalMean <> -1.7e+308 Then _dfValues(7) = ListSamples.FormatNumberValue(Abs(_rowData.IntervalMean / _rowData.IntervalSpread) * 100, _regression.FormatProbability)
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _output, "", 0)
							End If

						' VB's And binds tighter than Or, so the filter reads AllRows = 1 Or
						' (|IntervalCount| > 2 And IntervalCount is not -1.7e+308). Kinds 4 to 8
						' share this filter.
						Case 4
							'	all rows required since they're in Spreadsheet where they are groupped by distribution.
							If _regression.AllRows = 1 Or Abs(_rowData.IntervalCount) > 2 And _rowData.IntervalCount <> -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)

							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.IntervalMean, _regression.FmtRes)
							_dfValues(4) = ListSamples.FormatNumberValue(_rowData.IntervalCount, _regression.FormatStandardDeviation)
							' The StringTable prefix is put in front of the already formatted
							' text, so flagging never changes the number itself. The same pattern
							' marks each threshold below.
							If Abs(_rowData.IntervalCount) > 2 And Not (_rowData.IntervalCount = -1.7e+308) Then _dfValues(4) = StringTable.ReadString(975553) & (_dfValues(4))

							_dfValues(5) = ListSamples.FormatNumberValue(_rowData.IntervalLevel, _regression.FormatStandardDeviation)
							'	Flag if outside usual 100(1-alpha)% limits. with N>1
							If _regression.SampleCount > 1 Then
								' The cutoff shrinks as the sample grows: with SampleCount 20,
								' |IntervalLevel| above 4 / 20 = 0.2 is prefixed. The enclosing
								' SampleCount > 1 test keeps the divisor above 1, and the >
								' -1.7e+308 test leaves that value unflagged.
								If Abs(_rowData.IntervalLevel) > (4 / _regression.SampleCount) And _rowData.IntervalLevel > -1.7e+308 Then _dfValues(5) = StringTable.ReadString(975553) & (_dfValues(5))
							End If
							_dfValues(6) = ListSamples.FormatNumberValue(_rowData.LowerBound, _regression.FormatStandardDeviation)
							' LowerBound is prefixed when its magnitude exceeds 1, unless it is
							' -1.7e+308.
							If Abs(_rowData.LowerBound) > 1 And Not (_rowData.LowerBound = -1.7e+308) Then _dfValues(6) = StringTable.ReadString(975553) & (_dfValues(6))
							_dfValues(7) = ListSamples.FormatNumberValue(_rowData.ResidualStdError, _regression.FormatStandardError)
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 5
							If _regression.AllRows = 1 Or Abs(_rowData.IntervalCount) > 2 And _rowData.IntervalCount <> -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)
							' Kind 5 has no X column and lists up to six diagnostics. Each
							' diagnostic gets its own threshold below, checked only when the value
							' is not -1.7e+308.
							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalCount, _regression.FormatStandardDeviation)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.CenterValue, _regression.FormatStandardDeviation)
							_dfValues(4) = ListSamples.FormatNumberValue(_rowData.LowerBound, _regression.FormatStandardDeviation)
							_dfValues(5) = ListSamples.FormatNumberValue(_rowData.UpperBound, _regression.FormatStandardDeviation)
							If _rowData.IntervalCount <> -1.7e+308 Then 		' Note PR 4th line 20 Sept 02
								If Abs(_rowData.IntervalCount) > 2 Then _dfValues(2) = StringTable.ReadString(975553) & (_dfValues(2))
							End If
							If _rowData.CenterValue <> -1.7e+308 Then
								' Below 30 samples the cutoff is a flat 1; from 30 up it is 2 *
								' Sqrt(1 / n), so n = 100 gives 0.2. The same rule is repeated for
								' each IntervalValues column and in kind 7.
								If _regression.SampleCount < 30 Then 		'v3.2.2
									If Abs(_rowData.CenterValue) > 1 Then _dfValues(3) = StringTable.ReadString(975553) & (_dfValues(3))
								Else
									If Abs(_rowData.CenterValue) > 2 * Sqrt(1 / _regression.SampleCount) Then _dfValues(3) = StringTable.ReadString(975553) & (_dfValues(3))
								End If
							End If

							If _rowData.LowerBound <> -1.7e+308 Then
								' There are two tiers. Above 0.5 one prefix is added, and above 1
								' a second, different prefix is put in front of the first, so a
								' value of 1.3 carries both.
								If Abs(_rowData.LowerBound) > 0.5 Then _dfValues(4) = StringTable.ReadString(975553) & (_dfValues(4))
								If Abs(_rowData.LowerBound) > 1 Then _dfValues(4) = StringTable.ReadString(195739) & (_dfValues(4))
							End If
							If _rowData.UpperBound <> -1.7e+308 Then
								' The cutoff is 1 + (3 / n) * (2 - NoIntercept). With n = 30 it is
								' 1.2 when NoIntercept is 0 and 1.1 when it is 1, and / divides as
								' Double, so a small n gives a wider cutoff.
								If Abs(_rowData.UpperBound) > 1 + (3 / _regression.SampleCount) * (1 + (1 - _regression.NoIntercept)) Then _dfValues(5) = StringTable.ReadString(975553) & (_dfValues(5))
							End If

							' With an intercept, IntervalValues(0) and (1) fill slots 6 and 7.
							' Without one, only IntervalValues(1) goes into slot 6 and slot 7
							' stays unset.
							If _regression.NoIntercept = 0 Then
								_dfValues(6) = ListSamples.FormatNumberValue(_rowData.IntervalValues(0), _regression.FormatStandardDeviation)
								_dfValues(7) = ListSamples.FormatNumberValue(_rowData.IntervalValues(1), _regression.FormatStandardDeviation)
								If _rowData.IntervalValues(0) <> -1.7e+308 Then
									If _regression.SampleCount < 30 Then 		'v3.2.2
										If Abs(_rowData.IntervalValues(0)) > 1 Then _dfValues(6) = StringTable.ReadString(975553) & (_dfValues(6))
									Else
										If Abs(_rowData.IntervalValues(0)) > 2 * Sqrt(1 / _regression.SampleCount) Then _dfValues(6) = StringTable.ReadString(975553) & (_dfValues(6))
									End If
								End If
								If _rowData.IntervalValues(1) <> -1.7e+308 Then
									If _regression.SampleCount < 30 Then 		'v3.2.2
										If Abs(_rowData.IntervalValues(1)) > 1 Then _dfValues(7) = StringTable.ReadString(975553) & (_dfValues(7))
									Else
										If Abs(_rowData.IntervalValues(1)) > 2 * Sqrt(1 / _regression.SampleCount) Then _dfValues(7) = StringTable.ReadString(975553) & (_dfValues(7))
									End If
								End If

							Else
								_dfValues(6) = ListSamples.FormatNumberValue(_rowData.IntervalValues(1), _regression.FormatStandardDeviation)
								If _rowData.IntervalValues(1) <> -1.7e+308 Then
									If _regression.SampleCount < 30 Then 		'v3.2.2
										If Abs(_rowData.IntervalValues(1)) > 1 Then _dfValues(6) = StringTable.ReadString(975553) & (_dfValues(6))
									Else
										If Abs(_rowData.IntervalValues(1)) > 2 * Sqrt(1 / _regression.SampleCount) Then _dfValues(6) = StringTable.ReadString(975553) & (_dfValues(6))
									End If
								End If
							End If
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 6
							' Kinds 6 to 8 list three statistics, each followed by a text bar of
							' width 15 from BuildBarGauge scaled against a maximum held in
							' _regression, so slots 1 to 8 are used.
							If _regression.AllRows = 1 Or Abs(_rowData.IntervalCount) > 2 And _rowData.IntervalCount <> -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)
							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.IntervalMean, _regression.FmtRes)

				'		Need to max the absolute value.
							Ordi = Abs(_rowData.IntervalMean)
							' The gauge receives the absolute value, so a negative residual draws
							' the same bar as a positive residual of equal size.
							_dfValues(4) = ListSamples.BuildBarGauge(Ordi, _regression.MaxResid, 15)

							_dfValues(5) = ListSamples.FormatNumberValue(_rowData.IntervalEstimate, _regression.FormatStandardDeviation)
							Ordi = Abs(_rowData.IntervalEstimate)
							_dfValues(6) = ListSamples.BuildBarGauge(Ordi, _regression.MaxStdResid, 15)

							_dfValues(7) = ListSamples.FormatNumberValue(_rowData.IntervalCount, _regression.FormatStandardDeviation)
							Ordi = Abs(_rowData.IntervalCount)
							_dfValues(8) = ListSamples.BuildBarGauge(Ordi, _regression.MaxRstudent, 15)
							If _rowData.IntervalCount <> -1.7e+308 Then
								If Abs(_rowData.IntervalCount) > 2 Then _dfValues(7) = StringTable.ReadString(975553) & (_dfValues(7))
							End If
							' Slots 2 and 3 are passed to AppendValues with 0 instead of
							' DoubleFlag, unlike the other columns; kinds 7 and 8 do the same.
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), 0, _dfValues(3), 0, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _dfValues(8), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 7
							If _regression.AllRows = 1 Or Abs(_rowData.IntervalCount) > 2 And _rowData.IntervalCount <> -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)
							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.CenterValue, _regression.FormatStandardDeviation)
							Ordi = Abs(_rowData.CenterValue)
							_dfValues(4) = ListSamples.BuildBarGauge(Ordi, _regression.MaxDffits, 15)

							_dfValues(5) = ListSamples.FormatNumberValue(_rowData.LowerBound, _regression.FormatStandardDeviation)
							Ordi = Abs(_rowData.LowerBound)
							_dfValues(6) = ListSamples.BuildBarGauge(Ordi, _regression.MaxCooksD, 15)

							_dfValues(7) = ListSamples.FormatNumberValue(_rowData.IntervalValues(1), _regression.FormatStandardDeviation)
							Ordi = Abs(_rowData.IntervalValues(1))
							_dfValues(8) = ListSamples.BuildBarGauge(Ordi, _regression.MaxDFBeta, 15)

							' The flag tests run after the gauges are built, so the prefixes touch
							' only the number columns and not the bars.
							If _rowData.CenterValue <> -1.7e+308 Then
								If _regression.SampleCount < 30 Then 		'v3.2.2
									If Abs(_rowData.CenterValue) > 1 Then _dfValues(3) = StringTable.ReadString(975553) & (_dfValues(3))
								Else
									If Abs(_rowData.CenterValue) > 2 * Sqrt(1 / _regression.SampleCount) Then _dfValues(3) = StringTable.ReadString(975553) & (_dfValues(3))
								End If
							End If

							If _rowData.LowerBound <> -1.7e+308 Then
								If Abs(_rowData.LowerBound) > 0.5 Then _dfValues(5) = StringTable.ReadString(975553) & (_dfValues(5))
								If Abs(_rowData.LowerBound) > 1 Then _dfValues(5) = StringTable.ReadString(195739) & (_dfValues(5))
							End If

							If _rowData.IntervalValues(1) <> -1.7e+308 Then
								If _regression.SampleCount < 30 Then 		'v3.2.2
									If Abs(_rowData.IntervalValues(1)) > 1 Then _dfValues(7) = StringTable.ReadString(975553) & (_dfValues(7))
								Else
									If Abs(_rowData.IntervalValues(1)) > 2 * Sqrt(1 / _regression.SampleCount) Then _dfValues(7) = StringTable.ReadString(975553) & (_dfValues(7))
								End If
							End If
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), 0, _dfValues(3), 0, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _dfValues(8), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 8
							If _regression.AllRows = 1 Or Abs(_rowData.IntervalCount) > 2 And _rowData.IntervalCount <> -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)
							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.IntervalCount, _regression.FormatStandardDeviation)
							Ordi = Abs(_rowData.IntervalCount)
							_dfValues(4) = ListSamples.BuildBarGauge(Ordi, _regression.MaxRstudent, 15)

							_dfValues(5) = ListSamples.FormatNumberValue(_rowData.LowerBound, _regression.FormatStandardDeviation)
							Ordi = Abs(_rowData.LowerBound)
							_dfValues(6) = ListSamples.BuildBarGauge(Ordi, _regression.MaxCooksD, 15)

							_dfValues(7) = ListSamples.FormatNumberValue(_rowData.IntervalLevel, _regression.FormatStandardDeviation)
							Ordi = Abs(_rowData.IntervalLevel)
							_dfValues(8) = ListSamples.BuildBarGauge(Ordi, _regression.MaxHat, 15)

							If _rowData.LowerBound <> -1.7e+308 Then
								If Abs(_rowData.LowerBound) > 0.5 Then _dfValues(5) = StringTable.ReadString(975553) & (_dfValues(5))
								If Abs(_rowData.LowerBound) > 1 Then _dfValues(5) = StringTable.ReadString(195739) & (_dfValues(5))
							End If

							If _rowData.IntervalCount <> -1.7e+308 Then
								If Abs(_rowData.IntervalCount) > 2 Then _dfValues(3) = StringTable.ReadString(975553) & (_dfValues(3))
							End If
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), 0, _dfValues(3), 0, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _dfValues(8), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 9
							' Kinds 9 and 10 test IntervalScale, not IntervalSpread, against
							' -1.7e+308 to decide whether a row is listed.
							If _regression.AllRows = 1 Or _rowData.IntervalScale = -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)
							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalSpread, _regression.FormatY)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(4) = ListSamples.FormatNumberValue(_rowData.IntervalOffset, _regression.FormatX)
							' Stores IntervalScale - IntervalOffset into
							' _rowData.LowerLimitType.StdError before formatting it; for example,
							' 10.5 - 9.7 gives 0.8. If either input is -1.7e+308, that value is
							' stored instead and no difference is taken. The write stays in
							' _rowData after this row.
							If Not (_rowData.IntervalScale = -1.7e+308) And Not (_rowData.IntervalOffset = -1.7e+308) Then _rowData.LowerLimitType.StdError = _rowData.IntervalScale - _rowData.IntervalOffset Else _rowData.LowerLimitType.StdError = -1.7e+308
							_dfValues(5) = ListSamples.FormatNumberValue(CDbl(_rowData.LowerLimitType.StdError), _regression.FormatX)
							_dfValues(6) = ListSamples.FormatNumberValue(CDbl(_rowData.LowerLimitType.Lower), _regression.FormatX)
							_dfValues(7) = ListSamples.FormatNumberValue(CDbl(_rowData.LowerLimitType.Upper), _regression.FormatX)
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 10
							If _regression.AllRows = 1 Or _rowData.IntervalScale = -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)
							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalSpread, _regression.FormatY)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(4) = ListSamples.FormatNumberValue(_rowData.IntervalOffset, _regression.FormatX)
							' Works the same way as kind 9, but the difference is stored in
							' UpperLimitType, and that type's Lower and Upper are listed.
							If Not (_rowData.IntervalScale = -1.7e+308) And Not (_rowData.IntervalOffset = -1.7e+308) Then _rowData.UpperLimitType.StdError = _rowData.IntervalScale - _rowData.IntervalOffset Else _rowData.UpperLimitType.StdError = -1.7e+308
							_dfValues(5) = ListSamples.FormatNumberValue(CDbl(_rowData.UpperLimitType.StdError), _regression.FormatX)
							_dfValues(6) = ListSamples.FormatNumberValue(CDbl(_rowData.UpperLimitType.Lower), _regression.FormatX)
							_dfValues(7) = ListSamples.FormatNumberValue(CDbl(_rowData.UpperLimitType.Upper), _regression.FormatX)
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 11
							If _regression.AllRows = 1 Or _rowData.IntervalSpread = -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)
							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.IntervalSpread, _regression.FormatY)
							_dfValues(4) = ListSamples.FormatNumberValue(_rowData.CenterStdError, _regression.FormatY)
							_dfValues(5) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterLimitType.StdError), _regression.FormatStandardError)
							_dfValues(6) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterLimitType.Lower), _regression.FormatY)
							_dfValues(7) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterLimitType.Upper), _regression.FormatY)
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 12
							If _regression.AllRows = 1 Or _rowData.IntervalSpread = -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = _regression.RowUsed(_stepCount)
							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(3) = ListSamples.FormatNumberValue(_rowData.IntervalSpread, _regression.FormatY)
							_dfValues(4) = ListSamples.FormatNumberValue(_rowData.CenterStdError, _regression.FormatY)
							_dfValues(5) = ListSamples.FormatNumberValue(_rowData.IntervalMean, _regression.FmtRes)

							' _rowIndex tracks the last filled slot, so the optional columns pack
							' to the left. With WP > 0 and FP = 0, IntervalRatio lands in slot 6;
							' with WP = 0 and FP > 0, IntervalStdError takes slot 6 instead.
							_rowIndex = 5
							If _regression.WP > 0 Then
								_rowIndex = _rowIndex + 1
								_dfValues(_rowIndex) = ListSamples.FormatNumberValue(_rowData.IntervalRatio, _regression.FmtRes)
							End If
							If _regression.FP > 0 Then
								_rowIndex = _rowIndex + 1
								_dfValues(_rowIndex) = ListSamples.FormatNumberValue(_rowData.IntervalStdError, _regression.FmtRes)
							End If
							' Slots 6 and 7 are passed whether or not they were filled; any slot
							' not set above goes out as the ReDim left it.
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _dfValues(6), _regression.DoubleFlag, _dfValues(7), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 13
							If _regression.AllRows = 1 Or _rowData.IntervalSpread = -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							' There is no source row number here, so the X value is the first
							' column and only slots 1 to 5 are used.
							_dfValues(1) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.CenterStdError, _regression.FormatY)
							_dfValues(3) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterUpperLimitType.StdError), _regression.FormatStandardError)
							_dfValues(4) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterUpperLimitType.Lower), _regression.FormatY)
							_dfValues(5) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterUpperLimitType.Upper), _regression.FormatY)
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _output, "", 0)
							End If

						Case 14
							If _regression.AllRows = 1 Or _rowData.IntervalSpread = -1.7e+308 Then

							If _bootstrapCount = 0 Then blockNumber = 1: RegressionReport3.PrintRecordBlock(blockNumber, _activeSectionKind, _regression, _rulers, _output, _factorNames)
							_bootstrapCount = _bootstrapCount + 1

							_dfValues(1) = ListSamples.FormatNumberValue(_rowData.IntervalScale, _regression.FormatX)
							_dfValues(2) = ListSamples.FormatNumberValue(_rowData.CenterStdError, _regression.FormatY)
							_dfValues(3) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterLowerLimitType.StdError), _regression.FormatStandardError)
							_dfValues(4) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterLowerLimitType.Lower), _regression.FormatY)
							_dfValues(5) = ListSamples.FormatNumberValue(CDbl(_rowData.CenterLowerLimitType.Upper), _regression.FormatY)
							AutoReportModule.AppendValues(_dfValues(1), _regression.DoubleFlag, _dfValues(2), _regression.DoubleFlag, _dfValues(3), _regression.DoubleFlag, _dfValues(4), _regression.DoubleFlag, _dfValues(5), _regression.DoubleFlag, _output, "", 0)
							End If

					End Select

			Next

		'Write Notes
			If _regression.Notes = 1 Then
				' Notes print only when Notes = 1, after all rows are written, and kinds 1 to 12
				' pass their own kind number.
				Select Case _activeSectionKind

					Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12
						RegressionReport3.ShowErrorDetails(_activeSectionKind, _output)

					Case 13
						' Kinds 13 and 14 map to detail blocks 1 and 2 rather than to their kind
						' numbers.
						blockNumber = 1: RegressionReport3.ShowErrorDetails(blockNumber, _output)

					Case 14
						blockNumber = 2: RegressionReport3.ShowErrorDetails(blockNumber, _output)

				End Select
			End If

		'Add borders
			Select Case _activeSectionKind
				' For the gauge listings, columns 3, 5 and 7 are listed in a three-slot zero-based
				' array and passed as one call once all rows are in _output.
				Case 6, 7, 8
					Dim ColsToBorder2(2) As Integer
					ColsToBorder2(0) = 3
					ColsToBorder2(1) = 5
					ColsToBorder2(2) = 7
					AutoReportModule.SetDefaultColumnSpacings(ColsToBorder2, _output)

				Case 13, 14
					' Column 1 of the X-value listings gets an automatic decimal format. After
					' this Select, ApplyReportLayout formats the whole of _output once with fixed
					' alignment and spacing values, so it has to stay last.
					AutoReportModule.SetColumnFormats(1, AutoReportModule.AutoDecimalFormatSpec.Automatic, _output)

			End Select

		'Write text lines
			AutoReportModule.ApplyReportLayout(_output, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.None2, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

End Class
End Namespace
