' Writes one report row per group, in sorted order, holding its name, count and formatted
' statistic, plus a fourth cell naming each other group whose comparison with it is judged
' significant under results.TestType. Critical values are computed first. The test result is
' written just before the first row. The test reference and a keep-together layout follow the
' rows. Lists of significant groups longer than 40 characters spill into continuation rows.
Namespace Reporting
	Partial Module StatTestReporter

		Public Sub ReportPairwiseComparisons(ByRef results As ResultHolder.ResultSet, ByRef report As Reporting2.HeType)
			Dim _NA As Integer, i As Integer, j As Integer
			Dim _cells As Object(), _D As Double, _Z As Double
			Dim _eq As Integer, _df As Double
			Dim _wrapped As Integer
			Dim _factor As Double = 2.0
			' Runs before any comparison, since the branches below only read thresholds stored in
			' results.
			Call ComputeCriticalValues(results)
			_NA = 0
			For i = 1 To results.NumGroups
				' The _NA flag limits WriteTestResult to a single call before the first row; with
				' zero groups it is never called.
				If _NA = 0 Then Call WriteTestResult(results, report)
				_NA = 1
				' Index 0 is unused; cells 1 to 4 map to the four report columns.
				_cells = New Object(4) {}
				_cells(1) = results.GroupNames(results.SortOrder(i))
				_cells(2) = results.GroupCounts(results.SortOrder(i))
				_cells(3) = ListSamples.FormatNumberValue(results.Statistics(results.SortOrder(i)), results.Format.Mean)
				_cells(4) = ""
				_wrapped = 0
				For j = 1 To results.NumGroups
					If i <> j Then
						Select Case results.TestType
							Case 1
								' _df is the number of sorted positions spanned, inclusive; for
								' example, i = 2 and j = 5 give 4.
								_df = System.Math.Abs(i - j) + 1
								If results.StdError > 0 Then
									_D = System.Math.Abs((results.Statistics(results.SortOrder(i)) - results.Statistics(results.SortOrder(j))) / results.StdError)
									' Only the upper triangle is solved. Row j < i was handled
									' earlier in the outer loop, so the mirrored entry already
									' exists when i > j.
									If i < j Then
										_Z = DistributionFunctions.SolveForParameter(_D, _df, results.ErrorDf)
										If results.TestType = 2 Then _Z = 1.0# - System.Math.Pow(1.0# - _Z, 1.0# / (_df - 1.0#))
										results.CriticalMatrix(i, j) = _Z
									Else
										_Z = results.CriticalMatrix(j, i)
									End If
									' Here significance means the solved value falls below Alpha.
									If _Z < results.Alpha Then _eq = 1 Else _eq = 0
								Else
									_D = 0
									_eq = 0
								End If
							Case 2
								_df = System.Math.Abs(i - j) + 1
								If results.StdError > 0 Then
									_D = System.Math.Abs((results.Statistics(results.SortOrder(i)) - results.Statistics(results.SortOrder(j))) / results.StdError)
									' The threshold is looked up by span, so wider rank gaps are
									' tested against different range values.
									If _D > results.RangeValues(_df) Then _eq = 1 Else _eq = 0
								Else
									_D = 0
									_eq = 0
								End If
							Case 4
								If (results.MeanSquareError > 0 And results.GroupCounts(results.SortOrder(i)) > 0 And results.GroupCounts(results.SortOrder(j)) > 0) Then
									' The pooled error is halved here. For example, MSE = 8 with
									' counts 4 and 4 gives Sqrt(8 / 2 * 0.5) ≈ 1.414, so a mean
									' gap of 3 yields about 2.12.
									_D = System.Math.Abs((results.Statistics(results.SortOrder(i)) - results.Statistics(results.SortOrder(j))) / System.Math.Sqrt(results.MeanSquareError / 2.0# * (1.0# / results.GroupCounts(results.SortOrder(i)) + 1.0# / results.GroupCounts(results.SortOrder(j)))))
									If _D > results.TestValue Then _eq = 1 Else _eq = 0
								Else
									_D = 0
									_eq = 0
								End If
							Case 3, 5, 6, 7
								If (results.MeanSquareError > 0 And results.GroupCounts(results.SortOrder(i)) > 0 And results.GroupCounts(results.SortOrder(j)) > 0) Then
									' _D keeps its sign, but only its magnitude is compared with
									' TestValue.
									_D = (results.Statistics(results.SortOrder(i)) - results.Statistics(results.SortOrder(j))) / System.Math.Sqrt(results.MeanSquareError * (1.0# / results.GroupCounts(results.SortOrder(i)) + 1.0# / results.GroupCounts(results.SortOrder(j))))
									If System.Math.Abs(_D) > results.TestValue Then _eq = 1 Else _eq = 0
								Else
									_eq = 0
									_D = 0
								End If
							Case 20
								If (results.MeanSquareError > 0 And results.GroupCounts(results.SortOrder(i)) > 0 And results.GroupCounts(results.SortOrder(j)) > 0) Then
									' Cases 20 to 22 reverse the difference to j minus i and take
									' thresholds from group i. Case 20 flags j falling below i by
									' more than its critical value, case 22 flags j above, and
									' case 21 tests both sides against ExactRangeValues.
									_D = (results.Statistics(results.SortOrder(j)) - results.Statistics(results.SortOrder(i))) / System.Math.Sqrt(results.MeanSquareError * (1.0# / results.GroupCounts(results.SortOrder(i)) + 1.0# / results.GroupCounts(results.SortOrder(j))))
									If _D < -results.ExactCriticalValues(results.SortOrder(i)) Then _eq = 1 Else _eq = 0
								Else
									_eq = 0
									_D = 0
								End If
							Case 21
								If (results.MeanSquareError > 0 And results.GroupCounts(results.SortOrder(i)) > 0 And results.GroupCounts(results.SortOrder(j)) > 0) Then
									_D = (results.Statistics(results.SortOrder(j)) - results.Statistics(results.SortOrder(i))) / System.Math.Sqrt(results.MeanSquareError * (1.0# / results.GroupCounts(results.SortOrder(i)) + 1.0# / results.GroupCounts(results.SortOrder(j))))
									If System.Math.Abs(_D) > results.ExactRangeValues(results.SortOrder(i)) Then _eq = 1 Else _eq = 0
								Else
									_eq = 0
									_D = 0
								End If
							Case 22
								If (results.MeanSquareError > 0 And results.GroupCounts(results.SortOrder(i)) > 0 And results.GroupCounts(results.SortOrder(j)) > 0) Then
									_D = (results.Statistics(results.SortOrder(j)) - results.Statistics(results.SortOrder(i))) / System.Math.Sqrt(results.MeanSquareError * (1.0# / results.GroupCounts(results.SortOrder(i)) + 1.0# / results.GroupCounts(results.SortOrder(j))))
									If _D > results.ExactCriticalValues(results.SortOrder(i)) Then _eq = 1 Else _eq = 0
								Else
									_eq = 0
									_D = 0
								End If
						End Select
						If _eq = 1 Then
							If Len(_cells(4)) > 0 Then
								' When adding the name would push the list past 40 characters, the
								' row is written and cells are reset. Continuation rows then have
								' empty name, count and statistic, and start without a separator
								' because the reset cell has length 0.
								If Len(_cells(4)) + Len(results.GroupNames(results.SortOrder(j))) > 40 Then
									Call AutoReportModule.AppendValues(_cells(1), 0, _cells(2), results.ColumnFormat, _cells(3), results.ColumnFormat, _cells(4), 0, report, "", results.RowFormat)
									_wrapped = 1
									_cells = New Object(4) {}
								Else
									_cells(4) = _cells(4) & StringTable.ReadString(193492)
								End If
							End If
							' A one-character NameStyle appends bare names; any other value wraps
							' each name between two string-table strings.
							If Len(results.NameStyle) = 1 Then
								_cells(4) = _cells(4) & results.GroupNames(results.SortOrder(j))
							Else
								_cells(4) = _cells(4) & StringTable.ReadString(37525) & results.GroupNames(results.SortOrder(j)) & StringTable.ReadString(37224)
							End If
						End If
					End If
				Next j
				' A row that never wrapped is written even with an empty list; after wrapping,
				' only leftover text produces a final row.
				If _wrapped = 0 Or (_wrapped = 1 And Len(_cells(4)) > 0) Then
					Call AutoReportModule.AppendValues(_cells(1), 0, _cells(2), results.ColumnFormat, _cells(3), results.ColumnFormat, _cells(4), 0, report, "", results.RowFormat)
				End If
			Next
			Call AppendTestReference(results, report)


			' Test types 8 to 19 use the Wide block kind; all other arguments are identical in
			' both calls.
			If results.TestType >= 8 And results.TestType < 20 Then
				Call AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Wide, ZENDEZO.Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
			Else
				Call AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
			End If
		End Sub
	End Module
End Namespace
