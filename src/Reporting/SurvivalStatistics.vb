' Loads survival observations from the current dataset, merges tied observations into per-time
' tallies and builds step-curve points and group-comparison tests from them. LoadData fills rows()
' and the sorted groupValues(). ComputeEstimates turns those rows into one GroupRecord per
' distinct group and time and replaces rows() with the merged rows. FillCurvePlot and the tests
' then read those arrays. All of these share one WeibullState, in which LastRow holds the number
' of groups, RowCount the current row count, Precision the highest event code, and Groups() the
' per-group tallies. Results that could not be computed keep -1.7E+308 as a marker.
Option Strict Off
Option Explicit On

Namespace Reporting
Module SurvivalStatistics

	Public Enum ComputeMode
		Standard
		Alternate
		Extended
	End Enum

	''' <summary>
	''' Each test first sets DegreesOfFreedom, ChiSquare and PValue to -1.7E+308 and leaves them
	''' there when it returns early. HasError is set when a test catches an exception, or when
	''' ComputeLogRankTest gets a message back from ComputeEstimates.
	''' </summary>
	Public Structure ChiSquareResult
		Public DegreesOfFreedom As Double
		Public ChiSquare As Double
		Public PValue As Double
		Public HasError As Boolean
	End Structure

	''' <summary>
	''' Accepted rows are stored from index 1 in the order they are read, and .Row keeps the dataset
	''' row number. When fewer than 3 rows are accepted, the routine sets message and returns before
	''' sorting groups, formatting labels or ranking, so callers must check message first.
	''' </summary>
	Sub LoadData(ByRef state As AnalysisModels.WeibullState, ByRef factorList() As Factors.FactorType, ByRef valueInfo() As Values.ValueType, ByRef groupLabels() As String, ByRef groupValues() As Object, ByRef rows() As AnalysisModels.WeibullRowType, ByRef rowData() As Object, ByRef message As String, ByRef panel As ZENDEZO.PanelFrm)
		'1 Counts the observations, skipping filtered rows and rows with missing values. Stores them in rows().
		'2 Counts the groups resulting from the group factor and stores the group values in groupValues().

		state.LastRow = 0
		' An empty message means success, and callers test it with Len(message).
		message = ""

		Dim countValue As Double
		Dim censorText As String
		Dim formatExtra As Object
		Dim found As Integer
		Dim capacity As Integer 'Length of groupValues()
		Dim skipRow As Integer
		Dim rowTotal As Integer
		Dim otherTime As Double
		Dim timeValue As Double
		Dim censor As Integer
		Dim row As Integer 'Loop counters
		Dim columnIndex As Integer
		Dim labelIndex As Integer
		Dim groupIndex As Integer
		Dim valueIndex As Integer

		With panel
			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(825778))
		End With

		rowTotal = ProcDataHelpers.GetNonEmptyRowCount()
		WeibullFitting.InitializeWeibullRows(rowTotal, rows)
		' groupValues starts with slots 0 to 10 and grows by 10 whenever a new group would pass
		' the end. Slot 0 is never used.
		capacity = 10
		ReDim groupValues(capacity)

		' Scale3 ends as the largest accepted time.
		state.Scale3 = 0
		state.RowCount = 0

		For row = 1 To rowTotal

			' Every 50th dataset row writes a progress line and gives the user a chance to cancel.
			If (row Mod 50 = 0) Then
				With panel
					StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(946235) & CStr(row))

					Call ChartHelpers.PollForCancel()
				End With
			End If

			If FilterEvaluator.CanShowRow(row, True) Then
				ProcDataHelpers.LoadRowValuesOrBlank(row, state.ShowTable, valueInfo, rowData, skipRow)
				skipRow = 0

				If (valueInfo(1).IsMissing = False) Then
					timeValue = rowData(valueInfo(1).VarNo)
					' A time of exactly 0 is replaced by state.Alpha7, so with Alpha7 = 0.5 the
					' row gets time 0.5. A time that is still 0 or negative, or a missing time,
					' excludes the row.
					If (timeValue = 0) Then timeValue = state.Alpha7
					If (timeValue <= 0) Then skipRow = 1
				Else
					skipRow = 1
				End If
				censorText = Trim(rowData(state.Kind))
				' The event code comes from the text in column state.Kind. A match with
				' ColumnNames(1..Precision) gives that position (1 to Precision), and a match with
				' RowLabels(1..Digits) gives 0, which marks the row as censored. Text that matches
				' neither leaves -1, and the row is skipped.
				censor = -1

				If (state.Precision > 0) Then

					For columnIndex = 1 To state.Precision

						If (censorText = state.ColumnNames(columnIndex)) Then
							censor = columnIndex
							Exit For
						End If
					Next columnIndex
				End If

				If (state.Digits > 0 And censor = -1) Then

					For labelIndex = 1 To state.Digits

						If (censorText = state.RowLabels(labelIndex)) Then
							censor = 0
							Exit For
						End If
					Next labelIndex
				End If

				If (censor = -1) Then skipRow = 1

				' When Method is 0, each row counts once. Otherwise the count is read from column
				' Method, and a count below 1 excludes the row.
				If state.Method = 0 Then
					countValue = 1
				Else
					countValue = rowData(state.Method)
					If (countValue < 1) Then skipRow = 1
				End If

				If (skipRow = 0) Then
					state.RowCount += 1
					With rows(state.RowCount)
						.Row = row
						.Censor = censor
						.Count = countValue
						.Time = timeValue
					End With

					If (state.Scale3 < timeValue) Then state.Scale3 = timeValue
					If (state.Scale3 < otherTime) Then state.Scale3 = otherTime

					' With a grouping factor, groups are found by a linear search through
					' groupValues(1..LastRow) using the factor's data type, and unseen values are
					' appended. LastRow therefore ends as the number of distinct groups.
					If (state.Order > 0) Then

						rows(state.RowCount).Group = rowData(valueInfo(state.Order).VarNo)
						found = 0

						For groupIndex = 1 To state.LastRow

							If (DuplicateChecker.ValuesEqual(factorList(state.Order).Var.DataType, rowData(valueInfo(state.Order).VarNo), groupValues(groupIndex))) Then
								found = -1
								Exit For
							End If
						Next groupIndex

						If (found = 0) Then
							state.LastRow += 1
							If (state.LastRow > capacity) Then
								capacity += 10
								ReDim Preserve groupValues(capacity)
							End If
							groupValues(state.LastRow) = rows(state.RowCount).Group
						End If
					Else
						' Without a grouping factor, every row falls in group 1 and LastRow stays
						' 1.
						rows(state.RowCount).Group = 1
						state.LastRow = 1
						groupValues(1) = 1
					End If
				End If
			End If
		Next row

		ChartHelpers.PollForCancel()

		If (state.RowCount < 3) Then
			message = StringTable.ReadString(868864)
			Exit Sub
		End If

		If (state.Order > 0) Then
			' The sorted order of groupValues fixes the group numbers, because ComputeEstimates
			' looks up each row's Group in this array. groupLabels(i) is the formatted text for
			' groupValues(i).
			CellClassifier.SortVariableValues(factorList(state.Order).Var.VarNo, state.LastRow, groupValues)
			ReDim groupLabels(state.LastRow)

			For valueIndex = 1 To state.LastRow
				groupLabels(valueIndex) = ProcDataHelpers.FormatValue(groupValues(valueIndex), factorList(state.Order), state.Replicates, 0, "", formatExtra)
			Next valueIndex
		Else
			' Without grouping, groupLabels only gets slots 0 and 1 and no text is assigned.
			ReDim groupLabels(1)
		End If

		' The merge in ComputeEstimates only looks back through a run of equal times, so it
		' depends on the row order left by this call.
		WeibullFitter2.RankRows(state.RowCount, rows)

	End Sub

	''' <summary>
	''' Rebuilds the group tallies, merges rows that share time, group and event code, and writes
	''' one record per distinct group and time. It then replaces rows() with the merged rows and
	''' sets state.RowCount to the number of merged rows. That number can exceed the number of
	''' filled records, and records past the filled ones keep ParamCount 0.
	''' </summary>
	Sub ComputeEstimates(ByRef state As AnalysisModels.WeibullState, ByRef factorList() As Factors.FactorType, ByRef groupValues() As Object, ByRef records() As AnalysisModels.GroupRecord, ByRef rows() As AnalysisModels.WeibullRowType, ByRef message As String)

		Dim censor As Integer
		Dim countValue As Double
		Dim cumulative As Double
		Dim groupNumber As Integer
		Dim itemCount As Integer
		Dim probe As Integer
		Dim prevTime As Double
		Dim matched As Integer
		Dim merged() As AnalysisModels.WeibullRowType
		Dim timeValue As Double
		Dim sameTime As Integer
		Dim groupIndex As Integer
		Dim levelIndex As Integer
		Dim rowIndex As Integer
		Dim mergedIndex As Integer

		message = ""

		ReDim Preserve rows(state.RowCount)
		' Mode5 ends equal to the number of rows tallied.
		state.Mode5 = 0

		ChartHelpers.PollForCancel()

		' Only Groups(0) is initialised. It is cloned into slots 1..LastRow so that every group
		' starts from the same parameter defaults.
		ReDim state.Groups(state.LastRow)
		WeibullFitting.InitializeWeibullParms(state.Groups(0).wPP)
		WeibullFitting.InitializeWeibullParms(state.Groups(0).wMLE)

		For groupIndex = 1 To state.LastRow
			state.Groups(groupIndex) = CType(state.Groups(0).Clone(), AnalysisModels.WeibullGroupType)
		Next groupIndex

		For groupIndex = 1 To state.LastRow

			With state.Groups(groupIndex)
				' These arrays are indexed by event code from 0 to Precision, where 0 is censored.
				' TMn and TMx start at +1.7E+308 and -1.7E+308 so that the first time seen
				' replaces them.
				ReDim .NumRows(state.Precision), .SumCount(state.Precision), .TMn(state.Precision), .TMx(state.Precision)
				For levelIndex = 0 To state.Precision
					.TMn(levelIndex) = 1.7E+308
					.TMx(levelIndex) = -1.7E+308
				Next levelIndex
				.TMin = 1.7E+308
				.TMax = -1.7E+308
			End With

		Next groupIndex

		For rowIndex = 1 To state.RowCount

			With rows(rowIndex)

				If state.Order > 0 Then

					For groupIndex = 1 To state.LastRow

						If (DuplicateChecker.ValuesEqual(factorList(state.Order).Var.DataType, .Group, groupValues(groupIndex))) Then
							groupNumber = groupIndex
							Exit For
						End If
					Next groupIndex
				Else

					groupNumber = 1

				End If
				.GroupNum = groupNumber

				censor = .Censor
				countValue = .Count
				timeValue = rows(rowIndex).Time

				state.Mode5 = state.Mode5 + 1

				With state.Groups(groupNumber)

					If (.TMax < timeValue) Then .TMax = timeValue
					If (.TMin > timeValue) Then .TMin = timeValue

					' Censor is never -1 for rows coming from LoadData, so every row adds its
					' count to NumRows, SumCount and TCount.
					If censor >= 0 Then

						.NumRows(censor) = .NumRows(censor) + 1

						.SumCount(censor) = .SumCount(censor) + countValue

						.TCount = .TCount + countValue

						If (.TMx(censor) < timeValue) Then .TMx(censor) = timeValue
						If (.TMn(censor) > timeValue) Then .TMn(censor) = timeValue

					End If
				End With
			End With
		Next rowIndex

		For groupIndex = 1 To state.LastRow

			With state.Groups(groupIndex)

				For levelIndex = 0 To state.Precision
					' A code with no rows gets TMn = -1.7E+308, the same marker its untouched TMx
					' already holds. ComputeLogRankTest skips that marker when it looks for the
					' overall time range.
					If (.TMn(levelIndex) = 1.7E+308) Then .TMn(levelIndex) = -1.7E+308

				Next levelIndex

				If (.TMin = 1.7E+308) Then .TMin = -1.7E+308

			End With

		Next groupIndex

		' Each row is compared backwards against the merged items while their time equals its own.
		' The first item with the same group and code takes the row's count, and NumRows for that
		' code is decremented, so NumRows ends as the number of distinct times per code. For
		' example, rows (t=5, code 1, count 1), (t=5, code 0), (t=5, code 1, count 2) in one group
		' become two items: code 1 with count 3 and code 0 with count 1. NumRows(1) goes from 2 to
		' 1.
		WeibullFitting.InitializeWeibullRows(state.RowCount, merged)

		' Merging the rows with equal time, group and censor value, then decreasing the counts.
		For rowIndex = 1 To state.RowCount

			If (rowIndex = 1) Then
				itemCount = rowIndex
				merged(itemCount) = rows(rowIndex)
			Else
				matched = 0
				probe = itemCount
				timeValue = rows(rowIndex).Time
				Do

					' CInt(True) is -1, so sameTime is non-zero only when the two times are equal.
					sameTime = CInt(merged(probe).Time = timeValue)

					If (sameTime <> 0) Then

						groupNumber = rows(rowIndex).GroupNum
						If (groupNumber = merged(probe).GroupNum) Then

							censor = rows(rowIndex).Censor

							If (censor = merged(probe).Censor) Then matched = 1

						End If
					End If

					' The loop stops at index 0, at the first different time, or on a match. On a
					' match, probe is left pointing at the matched item.
					If (matched <> 1) Then probe -= 1

				Loop Until (probe = 0) Or sameTime = 0 Or matched = 1

				If matched = 0 Then

					itemCount += 1

					merged(itemCount) = rows(rowIndex)

				Else

					merged(probe).Count = merged(probe).Count + rows(rowIndex).Count

					state.Groups(groupNumber).NumRows(censor) -= 1
				End If
			End If
		Next rowIndex

		' Records are sized to the number of merged items. That is an upper bound, because items
		' with different codes at the same time share one record.
		state.PageCount = itemCount
		ReDim records(state.PageCount)
		itemCount = 0

		For groupIndex = 1 To state.LastRow

			' A prevTime of -1 makes the first time in each group open a record, since accepted
			' times are positive. Records are written group by group (1..LastRow), each group in
			' merged order.
			prevTime = -1

			cumulative = 0

			For mergedIndex = 1 To state.PageCount

				If (merged(mergedIndex).GroupNum = groupIndex) Then

					If (merged(mergedIndex).Time <> prevTime) Then

						itemCount += 1
						prevTime = merged(mergedIndex).Time

						records(itemCount).Estimate = prevTime
						records(itemCount).ParamCount = groupIndex
						' SampleSize keeps the dataset row number of the first merged item at that
						' time.
						records(itemCount).SampleSize = merged(mergedIndex).Row
						' Upper is the group total minus the counts of all earlier times in the
						' group, which is the number still at risk. For example, with TCount 10
						' and 3 counted earlier, Upper is 7.
						records(itemCount).Upper = state.Groups(groupIndex).TCount - cumulative
						ReDim records(itemCount).Coefficients(state.Precision)

					End If

					censor = merged(mergedIndex).Censor

					If (censor >= 0) Then
						countValue = merged(mergedIndex).Count
						' Coefficients(code) sums counts per code at this time. StdError sums all
						' counts at this time, and Lower sums only counts with code above 0.
						records(itemCount).Coefficients(censor) += countValue
						records(itemCount).StdError += countValue
						cumulative += countValue
						If (censor > 0) Then records(itemCount).Lower += countValue
					End If

				End If

			Next mergedIndex

		Next groupIndex

		' No merged items means no data, and the same message as LoadData is returned.
		If (state.PageCount < 1) Then
			message = StringTable.ReadString(868864)
			Exit Sub
		End If

		state.RowCount = state.PageCount
		ChartHelpers.PollForCancel()

		ReDim rows(state.RowCount)

		For rowIndex = 1 To state.RowCount
			' rows() now holds clones of the merged items, so later tests see one row per merged
			' time, group and code, with summed counts.
			rows(rowIndex) = CType(merged(rowIndex).Clone(), AnalysisModels.WeibullRowType)
		Next rowIndex

		merged = Nothing

		WeibullFitter2.RankRows(state.RowCount, rows)

	End Sub

	''' <summary>
	''' Builds the step curve for one group and one event code from its records. RightLabel plots 1
	''' minus Residuals, Leverage and Weights4, starting from 1, and LeftLabel plots those values
	''' directly, starting from 0. Each time with events adds two points at the same x, the old
	''' level and then the new one, which draws a vertical step. Censorings add points flagged 1 at
	''' the current level.
	''' </summary>
	Sub FillCurvePlot(ByVal kind As KMPlotFileModule.PlotKind, ByVal censorIndex As Integer, ByVal groupNumber As Integer, ByRef state As AnalysisModels.WeibullState, ByRef records() As AnalysisModels.GroupRecord, ByRef plotData As LegendStructures.LinePlotDataType)
		'Constructs curve data. Doesn't change the estimates but does change the points in plotData.

		Dim upperValue As Double
		Dim lowerValue As Double
		Dim startTime As Double
		Dim curveValue As Double
		Dim lastTime As Double
		Dim lastValue As Double
		Dim maxCensorTime As Double
		Dim maxEventTime As Double
		Dim censoredCount As Integer
		Dim eventCount As Integer
		Dim added As Boolean
		Dim recordIndex As Integer

		' With no rows, plotData is left untouched.
		If state.RowCount < 1 Then Exit Sub

		With plotData
			.XMinMax.Min = state.Sigma
			.XMinMax.Max = state.Rho2
			' XYData is cut back to one slot before points are added, and it is trimmed to
			' NumDataPoints at the end.
			ReDim Preserve .XYData(0)
		End With

		' Any other kind leaves all three levels at 0.
		Select Case kind
			Case KMPlotFileModule.PlotKind.RightLabel
				curveValue = 1.0#
				lowerValue = 1.0#
				upperValue = 1.0#
			Case KMPlotFileModule.PlotKind.LeftLabel
				curveValue = 0.0#
				lowerValue = 0.0#
				upperValue = 0.0#
		End Select

		startTime = 0.0#
		KMPlotFileModule.AddDataPoint(startTime, curveValue, upperValue, lowerValue, 0, plotData)
		lastTime = startTime
		lastValue = curveValue
		maxCensorTime = 0.0#
		maxEventTime = 0.0#

		For recordIndex = 1 To state.RowCount
			With records(recordIndex)
				' Records with another group, including the unfilled ones whose ParamCount is 0,
				' are skipped.
				If .ParamCount = groupNumber Then
					added = False
					If .Coefficients(censorIndex) > 0 Then
						added = True
						' eventCount and censoredCount are running totals for this group that go
						' with every point added.
						eventCount = eventCount + .Coefficients(censorIndex)

						' lastValue keeps the level from before this time's drop. A censoring at
						' the same time as an event is then drawn at the pre-drop level.
						If lastTime <> .Estimate Then
							lastTime = .Estimate
							lastValue = curveValue
						End If

						KMPlotFileModule.AddDataPoint(.Estimate, curveValue, upperValue, lowerValue, 0, .Upper, censoredCount, eventCount, plotData, True)

						Select Case kind
							Case KMPlotFileModule.PlotKind.LeftLabel
								curveValue = .Residuals(censorIndex)
								lowerValue = .Leverage(censorIndex)
								upperValue = .Weights4(censorIndex)
							Case KMPlotFileModule.PlotKind.RightLabel
								curveValue = 1.0# - .Residuals(censorIndex)
								lowerValue = 1.0# - .Leverage(censorIndex)
								upperValue = 1.0# - .Weights4(censorIndex)
						End Select
						KMPlotFileModule.AddDataPoint(.Estimate, curveValue, upperValue, lowerValue, 0, .Upper, censoredCount, eventCount, plotData, True)
						If .Estimate > maxEventTime Then maxEventTime = .Estimate
					End If

					If .Coefficients(0) > 0 Then
						added = True
						censoredCount = censoredCount + .Coefficients(0)

						If .Estimate = lastTime Then
							KMPlotFileModule.AddDataPoint(.Estimate, lastValue, 0.0#, 0.0#, 1, .Upper, censoredCount, eventCount, plotData, True)
						Else
							KMPlotFileModule.AddDataPoint(.Estimate, curveValue, 0.0#, 0.0#, 1, .Upper, censoredCount, eventCount, plotData, True)
						End If
						If .Estimate > maxCensorTime Then maxCensorTime = .Estimate
					End If

					' Records with no count for this code and no censoring, such as times with
					' only other codes, still add a point at the current level with the final flag
					' False.
					If added = False Then
						KMPlotFileModule.AddDataPoint(.Estimate, curveValue, 0.0#, 0.0#, 1, .Upper, censoredCount, eventCount, plotData, False)
					End If
				End If
			End With
		Next recordIndex

		' When the last censoring comes after the last event, the line is extended flat to that
		' time, but only if more points than the start point exist.
		If maxEventTime < maxCensorTime Then
			If plotData.NumDataPoints > 1 Then KMPlotFileModule.AddDataPoint(maxCensorTime, curveValue, upperValue, lowerValue, 0, plotData)
		End If

		ReDim Preserve plotData.XYData(plotData.NumDataPoints)

	End Sub

	''' <summary>
	''' Expands every row into one entry per unit of its count and codes each entry. The chosen code
	''' becomes status 1, code 0 becomes status 0, and any other code becomes status 2. All entries
	''' go into a single stratum before ComputeGroupTestStatistic runs. With fewer than two groups,
	''' the result keeps its markers, and any exception sets HasError.
	''' </summary>
	Sub RunLogRankTest(ByVal censorValue As Integer, ByRef result As ChiSquareResult, ByRef state As AnalysisModels.WeibullState, ByRef rows() As AnalysisModels.WeibullRowType, ByVal weightPower As Double)
		'Computes the logrank test or Wilcoxon's test.

		result.DegreesOfFreedom = -1.7E+308
		result.ChiSquare = -1.7E+308
		result.PValue = -1.7E+308

		If (state.LastRow <= 1) Then Exit Sub

		Dim status() As Integer
		Dim groupNums() As Integer
		Dim capacity As Integer
		Dim numStrata As Integer
		Dim total As Integer
		Dim strata() As Integer
		Dim times() As Double
		Dim rowIndex As Integer
		Dim repeatIndex As Integer

		Try
			total = 0
			' Capacity starts at the row count and grows by 100 at a time. For example, three rows
			' with count 2 need 6 entries, so the arrays grow once to RowCount + 100.
			capacity = state.RowCount
			ReDim times(capacity), status(capacity), groupNums(capacity), strata(capacity)

			numStrata = 1
			For rowIndex = 1 To rows.GetUpperBound(0)

				With rows(rowIndex)

					For repeatIndex = 1 To .Count

						total = total + 1

						If (total > capacity) Then

							capacity = capacity + 100
							ReDim Preserve times(capacity), status(capacity), groupNums(capacity), strata(capacity)

						End If

						times(total) = .Time

						If (.Censor = censorValue) Then
							status(total) = 1
						ElseIf (.Censor = 0) Then
							status(total) = 0
						Else
							status(total) = 2
						End If

						groupNums(total) = .GroupNum
						strata(total) = 1

					Next repeatIndex
				End With
			Next rowIndex

			' The arrays are trimmed to the entries actually written before they are passed on.
			ReDim Preserve times(total), status(total), groupNums(total), strata(total)

			ComputeGroupTestStatistic(times, status, groupNums, strata, total, weightPower, numStrata, state.LastRow, result)

		Catch ex As Exception
			result.HasError = True
		End Try

	End Sub

	''' <summary>
	''' For each stratum, copies that stratum's entries into compact arrays, sums the stratum scores
	''' and variances, and unpacks the totals into a symmetric matrix for the quadratic form with
	''' numGroups - 1 degrees of freedom. Variances are kept as a packed lower triangle, where (i,
	''' k) with k &lt;= i sits at i*(i-1)/2 + k. With 3 groups, degrees is 2 and pairCount is 3,
	''' with (1,1) at 1, (2,1) at 2 and (2,2) at 3.
	''' </summary>
	Private Sub ComputeGroupTestStatistic(ByRef times() As Double, ByRef status() As Integer, ByRef groupNums() As Integer, ByRef strata() As Integer, ByRef count As Integer, ByRef weightPower As Double, ByRef numStrata As Integer, ByRef numGroups As Integer, ByRef result As ChiSquareResult)

		If (numGroups <= 1) Then Exit Sub

		Dim position As Integer
		Dim stratumCount As Integer
		Dim degrees As Integer
		Dim pairCount As Integer
		Dim outerIndex As Integer
		Dim innerIndex As Integer
		Dim stratum As Integer
		Dim rowIndex As Integer

		degrees = numGroups - 1
		pairCount = CInt((numGroups * degrees) / 2)

		Dim stratumTimes(count) As Double
		Dim stratumStatus(count) As Integer
		Dim stratumGroups(count) As Integer
		Dim scoreTotal(degrees) As Double
		Dim varianceTotal(pairCount) As Double
		Dim stratumScore(degrees) As Double
		Dim stratumVariance(pairCount) As Double
		Dim covariance(degrees, degrees) As Double

		position = 0

		' This walk visits packed positions in the same order as the unpacking below, so position
		' and (outerIndex, innerIndex) stay aligned.
		For outerIndex = 1 To degrees

			scoreTotal(outerIndex) = 0.0#

			For innerIndex = 1 To outerIndex

				position = position + 1
				varianceTotal(position) = 0.0#

			Next innerIndex

		Next outerIndex

		For stratum = 1 To numStrata

			stratumCount = 0

			For rowIndex = 1 To count

				If (strata(rowIndex) = stratum) Then

					stratumCount = stratumCount + 1
					stratumTimes(stratumCount) = times(rowIndex)
					stratumStatus(stratumCount) = status(rowIndex)
					stratumGroups(stratumCount) = groupNums(rowIndex)

				End If
			Next rowIndex

			AccumulateStratumScores(stratumTimes, stratumStatus, stratumGroups, stratumCount, numGroups, weightPower, stratumScore, stratumVariance, degrees, pairCount)

			position = 0
			For outerIndex = 1 To degrees
				scoreTotal(outerIndex) = scoreTotal(outerIndex) + stratumScore(outerIndex)
				For innerIndex = 1 To outerIndex
					position = position + 1
					varianceTotal(position) = varianceTotal(position) + stratumVariance(position)
				Next innerIndex
			Next outerIndex
		Next stratum

		position = 0
		For outerIndex = 1 To degrees
			For innerIndex = 1 To outerIndex
				position = position + 1
				covariance(outerIndex, innerIndex) = varianceTotal(position)
				covariance(innerIndex, outerIndex) = covariance(outerIndex, innerIndex)
			Next innerIndex
		Next outerIndex

		' Only groups 1 to numGroups - 1 have scores, so the last group never appears in the form.
		MatrixRoutines.ComputeQuadraticForm(degrees, scoreTotal, covariance, result.ChiSquare)
		result.DegreesOfFreedom = degrees
		result.PValue = 1.0# - DistributionFunctions.ChiSquareCdf(result.ChiSquare, result.DegreesOfFreedom)

	End Sub

	''' <summary>
	''' Walks the entries in blocks of equal time. A block ends at the first strictly greater time,
	''' so the times must be ascending. Per group it keeps the number at risk, a product-limit
	''' survival of all removals (prevSurvival) and a survival-weighted event hazard (prevHazard).
	''' It also keeps a pooled cumulative value built from deaths divided by the
	''' inverse-survival-weighted risk. Scores use weight (1 - pooled value)^weightPower, so a power
	''' of 0 weights every time by 1.
	''' </summary>
	Private Sub AccumulateStratumScores(ByRef times() As Double, ByRef status() As Integer, ByRef groupNums() As Integer, ByRef count As Integer, ByRef numGroups As Integer, ByRef weightPower As Double, ByRef scores() As Double, ByRef variances() As Double, ByRef degrees As Integer, ByRef pairCount As Integer)

		' Because times is passed ByRef, this also shrinks the caller's stratum array to count.
		ReDim Preserve times(count)

		Dim timeVariance(,) As Double
		Dim scoreWeights(,) As Double
		Dim eventCounts(,) As Integer
		Dim timeEnds As Boolean
		Dim newCumulative As Double
		Dim newHazard() As Double
		Dim prevHazard(numGroups) As Double
		ReDim newHazard(numGroups)
		Dim weight As Double
		Dim prevCumulative As Double
		Dim i As Integer
		Dim k As Integer
		Dim h As Integer
		Dim pairIndex As Integer
		Dim firstRow As Integer
		Dim endRow As Integer
		Dim deaths As Integer
		Dim losses As Integer
		Dim atRisk() As Integer
		Dim newSurvival() As Double
		Dim prevSurvival(numGroups) As Double
		ReDim newSurvival(numGroups)
		ReDim scoreWeights(numGroups, numGroups)
		ReDim timeVariance(numGroups, numGroups)
		Dim termA As Double
		Dim termB As Double
		Dim scale As Double
		Dim factor As Double
		Dim tieCorrection As Double
		Dim removed As Double
		Dim weightedRisk As Double
		Dim totalRisk As Double
		Dim crossTerms(degrees, numGroups) As Object
		Dim varianceWeights(numGroups) As Double
		ReDim atRisk(numGroups)
		ReDim eventCounts(2, numGroups)

		For i = 1 To numGroups
			atRisk(i) = 0
		Next i

		' Every entry starts at risk in its group, and each finished block removes its entries
		' below.
		For i = 1 To count
			k = groupNums(i)
			atRisk(k) = atRisk(k) + 1
		Next i

		pairIndex = 0
		For i = 1 To degrees
			scores(i) = 0.0#
			For k = 1 To i
				pairIndex = pairIndex + 1
				variances(pairIndex) = 0.0#
			Next k
		Next i

		For i = 1 To numGroups
			prevHazard(i) = 0.0#
			newHazard(i) = 0.0#
			prevSurvival(i) = 1.0#
			newSurvival(i) = 1.0#
			varianceWeights(i) = 0.0#

			For k = 1 To degrees
				crossTerms(k, i) = 0
			Next k

			For k = 1 To numGroups
				scoreWeights(i, k) = 0.0#
			Next k
		Next i

		prevCumulative = 0.0#
		newCumulative = 0.0#

		firstRow = 1
		endRow = firstRow
		Do

			endRow = endRow + 1

			If (endRow > count) Then
				timeEnds = True
			ElseIf (times(endRow) > times(firstRow)) Then
				timeEnds = True
			Else
				timeEnds = False
			End If

			If timeEnds Then

				endRow = endRow - 1

				deaths = 0
				losses = 0
				For i = 1 To numGroups
					eventCounts(0, i) = 0
					eventCounts(1, i) = 0
					eventCounts(2, i) = 0
				Next i

				For i = firstRow To endRow
					k = groupNums(i)
					h = status(i)
					eventCounts(h, k) = eventCounts(h, k) + 1
				Next i

				For i = 1 To numGroups
					deaths = deaths + eventCounts(1, i)
					losses = losses + eventCounts(2, i)
				Next i

				If (deaths > 0 Or losses > 0) Then

					totalRisk = 0.0#
					weightedRisk = 0.0#

					For i = 1 To numGroups
						If (atRisk(i) > 0) Then
							removed = eventCounts(1, i) + eventCounts(2, i)
							' For example, with 4 at risk, prior survival 1 and 1 removed,
							' survival becomes 1 * 3 / 4 = 0.75. Removals count both status 1 and
							' status 2.
							newSurvival(i) = prevSurvival(i) * (atRisk(i) - removed) / atRisk(i)
							newHazard(i) = prevHazard(i) + prevSurvival(i) * eventCounts(1, i) / atRisk(i)
							' totalRisk sums at-risk counts divided by prior survival, so groups
							' that have lost more are weighted up.
							totalRisk = totalRisk + atRisk(i) / prevSurvival(i)
							weightedRisk = weightedRisk + atRisk(i) * (1.0# - prevHazard(i)) / prevSurvival(i)
						End If
					Next i

					newCumulative = prevCumulative + deaths / totalRisk
					weight = (1.0# - prevCumulative) ^ weightPower

					' Only the upper triangle is computed, diagonal terms first and then
					' off-diagonal ones. The loop after this mirrors both matrices to the lower
					' triangle.
					For i = 1 To numGroups
						For k = i To numGroups
							timeVariance(i, k) = 0.0#
						Next k
						If (atRisk(i) > 0) Then
							termA = atRisk(i) / prevSurvival(i)
							timeVariance(i, i) = weight * termA * (1.0# - termA / totalRisk)
							scoreWeights(i, i) = scoreWeights(i, i) + timeVariance(i, i) * deaths / (totalRisk * (1.0# - prevCumulative))
							h = i + 1
							If (h <= numGroups) Then
								For k = h To numGroups
									If (atRisk(k) > 0) Then
										timeVariance(i, k) = -weight * termA * atRisk(k) / (prevSurvival(k) * totalRisk)
										scoreWeights(i, k) = scoreWeights(i, k) + timeVariance(i, k) * deaths / (totalRisk * (1.0# - prevCumulative))
									End If
								Next k
							End If
						End If
					Next i

					For i = 2 To numGroups
						h = i - 1
						For k = 1 To h
							timeVariance(i, k) = timeVariance(k, i)
							scoreWeights(i, k) = scoreWeights(k, i)
						Next k
					Next i

					For i = 1 To degrees
						If (atRisk(i) > 0) Then
							' The score is weighted observed deaths minus the share of the block's
							' deaths expected from the group's weighted risk. Groups with nobody
							' at risk add nothing.
							scores(i) = scores(i) + weight * (eventCounts(1, i) - deaths * atRisk(i) * (1.0# - prevHazard(i)) / (prevSurvival(i) * weightedRisk))
						End If
					Next i

					If (deaths > 0) Then

						For h = 1 To numGroups

							If (atRisk(h) > 0) Then
								factor = 1.0#

								If (newSurvival(h) > 0.0#) Then factor = 1.0# - (1.0# - newCumulative) / newSurvival(h)

								tieCorrection = 1.0#
								' With tied deaths, the variance share is reduced by (deaths - 1)
								' / (weighted risk - 1), and a single death leaves it at 1.
								If (deaths > 1) Then tieCorrection = 1.0# - (deaths - 1) / (totalRisk * prevSurvival(h) - 1.0#)
								scale = tieCorrection * prevSurvival(h) * deaths / (totalRisk * atRisk(h))
								varianceWeights(h) = varianceWeights(h) + factor * factor * scale

								For i = 1 To degrees
									termA = timeVariance(i, h) - factor * scoreWeights(i, h)
									crossTerms(i, h) = crossTerms(i, h) + termA * factor * scale
									For k = 1 To i
										pairIndex = (i * (i - 1)) / 2 + k
										termB = timeVariance(k, h) - factor * scoreWeights(k, h)
										variances(pairIndex) = variances(pairIndex) + termA * termB * scale
									Next k
								Next i

							End If
						Next h

					End If

					' Blocks with status-2 losses add a separate correction that uses only the
					' scoreWeights terms, with its own tie factor for more than one loss in a
					' group.
					If (losses > 0) Then

						For h = 1 To numGroups
							If (newSurvival(h) > 0.0# And eventCounts(2, h) > 0) Then

								factor = (1.0# - newCumulative) / newSurvival(h)

								tieCorrection = 1.0#
								If (eventCounts(2, h) > 1) Then tieCorrection = 1.0# - (eventCounts(2, h) - 1.0#) / (atRisk(h) - 1.0#)
								scale = tieCorrection * (prevSurvival(h) ^ 2 * eventCounts(2, h)) / atRisk(h) ^ 2
								varianceWeights(h) = varianceWeights(h) + factor * factor * scale

								For i = 1 To degrees
									termA = factor * scoreWeights(i, h)
									crossTerms(i, h) = crossTerms(i, h) - termA * factor * scale
									For k = 1 To i
										pairIndex = (i * (i - 1)) / 2 + k
										termB = factor * scoreWeights(k, h)
										variances(pairIndex) = variances(pairIndex) + termA * termB * scale
									Next k
								Next i
							End If
						Next h
					End If
				End If

				' Stops once the block reaches the last entry, before at-risk counts are reduced.
				If (endRow >= count) Then Exit Do

				For i = firstRow To endRow
					k = groupNums(i)
					atRisk(k) = atRisk(k) - 1
				Next i
				prevCumulative = newCumulative
				For i = 1 To numGroups
					prevHazard(i) = newHazard(i)
					prevSurvival(i) = newSurvival(i)
				Next i
				firstRow = endRow + 1
				endRow = firstRow
			End If
		Loop

		' The per-group terms gathered over all times are folded into each packed variance entry
		' at the end.
		pairIndex = 0
		For i = 1 To degrees
			For k = 1 To i

				pairIndex = pairIndex + 1

				For h = 1 To numGroups
					variances(pairIndex) = variances(pairIndex) + scoreWeights(i, h) * scoreWeights(k, h) * varianceWeights(h)
					variances(pairIndex) = variances(pairIndex) + scoreWeights(i, h) * crossTerms(k, h)
					variances(pairIndex) = variances(pairIndex) + scoreWeights(k, h) * crossTerms(i, h)
				Next h
			Next k
		Next i

	End Sub

	''' <summary>
	''' Works on clones, so the caller's rows keep their codes. The chosen code becomes 1 and every
	''' other code, including other events, becomes 0 before ComputeLogRankStatistic runs.
	''' </summary>
	Sub RunOneVersusRestTest(ByVal censorValue As Integer, ByRef result As ChiSquareResult, ByRef state As AnalysisModels.WeibullState, ByRef rows() As AnalysisModels.WeibullRowType)
		'Computes the log rank test. censorValue is the censor value to change to 1.

		Dim copies() As AnalysisModels.WeibullRowType

		result.DegreesOfFreedom = -1.7E+308
		result.ChiSquare = -1.7E+308
		result.PValue = -1.7E+308

		If state.LastRow <= 1 Then Exit Sub

		Dim lastIndex As Integer
		Dim rowIndex As Integer

		Try

			lastIndex = rows.GetUpperBound(0)
			ReDim copies(rows.GetUpperBound(0))

			For rowIndex = 1 To rows.GetUpperBound(0)

				copies(rowIndex) = CType(rows(rowIndex).Clone(), AnalysisModels.WeibullRowType)

				If (copies(rowIndex).Censor = censorValue) Then
					copies(rowIndex).Censor = 1
				Else
					copies(rowIndex).Censor = 0
				End If

			Next rowIndex

			ComputeLogRankStatistic(state, copies, result)

		Catch ex As Exception
			result.HasError = True
		End Try

	End Sub

	''' <summary>
	''' For each event time not seen before, scans every row and counts, per group, the rows at risk
	''' (Time0 below the event time and Time at or above it) and the events at exactly that time.
	''' Slot 0 holds the totals. Per-time scores and variance terms are stored under the row index
	''' of the first event at that time, then summed in sorted time order into the quadratic form.
	''' </summary>
	Private Sub ComputeLogRankStatistic(ByRef state As AnalysisModels.WeibullState, ByRef rows() As AnalysisModels.WeibullRowType, ByRef result As ChiSquareResult)

		If state.LastRow <= 1 Then Exit Sub

		Dim found As Integer
		Dim delta As Double
		Dim eventsByGroup(0) As Double
		Dim eventTotals() As Double
		Dim expectedA As Double
		Dim expectedB As Double
		Dim varianceScale As Double
		Dim score As Double
		Dim difference As Double
		Dim varianceTerm As Double
		Dim groupNumber As Integer
		Dim hazards(,) As ChartParameterTypes.HazRatType
		Dim riskA As Double
		Dim rowTotal As Integer
		Dim riskB As Double
		Dim numGroups As Integer
		Dim degrees As Integer
		Dim timeCount As Integer
		Dim newEvents As Double
		Dim atRiskByGroup(0) As Double

		rowTotal = state.RowCount
		numGroups = state.LastRow
		degrees = numGroups - 1

		Dim atRiskTotals() As Double
		Dim timeRows() As Integer
		Dim oldEvents As Double
		Dim sortedTimes(rowTotal) As Double
		ReDim timeRows(rowTotal)
		Dim totalRisk As Double
		Dim eventTime As Double
		Dim pairVariance As Double
		Dim scoreTotal() As Double
		Dim scoreRows(rowTotal, numGroups) As Double
		Dim covariance(,) As Double
		Dim varianceRows(rowTotal, numGroups, numGroups) As Double
		ReDim scoreTotal(numGroups)
		ReDim covariance(numGroups, numGroups)
		ReDim hazards(numGroups, numGroups)
		ReDim eventTotals(rowTotal)
		ReDim atRiskTotals(rowTotal)
		ReDim timeRows(rowTotal)
		timeCount = 0

		Dim rowIndex As Integer
		Dim timeIndex As Integer
		Dim otherIndex As Integer
		Dim groupIndex As Integer
		Dim pairIndex As Integer
		Dim scoreIndex As Integer
		Dim varIndex As Integer
		Dim scale As Double
		Dim sortOrder() As Integer
		Dim rowNumber As Integer

		For rowIndex = 1 To rowTotal
			With rows(rowIndex)
				If .Censor = 1 Then
					eventTime = .Time
					found = 0
					For timeIndex = 1 To timeCount
						' The linear search keeps each distinct event time once, so tied events
						' are handled in one pass.
						If eventTime = sortedTimes(timeIndex) Then
							found = 1
							Exit For
						End If
					Next timeIndex

					If found = 0 Then
						timeCount = timeCount + 1
						sortedTimes(timeCount) = eventTime
						timeRows(timeCount) = rowIndex
						ReDim eventsByGroup(numGroups), atRiskByGroup(numGroups)
						For otherIndex = 1 To rowTotal
							With rows(otherIndex)
								If eventTime <= .Time Then
									If eventTime > .Time0 Then
										groupNumber = .GroupNum
										atRiskByGroup(groupNumber) = atRiskByGroup(groupNumber) + .Count
										If .Censor = 1 And eventTime = .Time Then eventsByGroup(groupNumber) = eventsByGroup(groupNumber) + .Count
									End If
								End If
							End With
						Next otherIndex

						For groupIndex = 1 To numGroups
							atRiskByGroup(0) = atRiskByGroup(0) + atRiskByGroup(groupIndex)
							eventsByGroup(0) = eventsByGroup(0) + eventsByGroup(groupIndex)
						Next groupIndex

						atRiskTotals(rowIndex) = atRiskByGroup(0)
						eventTotals(rowIndex) = eventsByGroup(0)
						If atRiskByGroup(0) > 0 Then
							If atRiskByGroup(0) > 1 Then
								' This is the usual tie factor (N - D) / (N - 1) * D. For example,
								' with N = 10 and D = 2 it gives 8/9 * 2 ≈ 1.78, and a single
								' subject at risk falls back to D.
								varianceScale = (atRiskByGroup(0) - eventsByGroup(0)) / (atRiskByGroup(0) - 1.0#) * eventsByGroup(0)
							Else
								varianceScale = eventsByGroup(0)
							End If

							For groupIndex = 1 To numGroups
								For pairIndex = 1 To numGroups
									If groupIndex <> pairIndex Then
										newEvents = eventsByGroup(groupIndex) + eventsByGroup(pairIndex)
										oldEvents = atRiskByGroup(groupIndex) - eventsByGroup(groupIndex) + atRiskByGroup(pairIndex) - eventsByGroup(pairIndex)
										riskA = atRiskByGroup(groupIndex)
										riskB = atRiskByGroup(pairIndex)
										totalRisk = newEvents + oldEvents
										If totalRisk > 0 Then
											expectedA = newEvents * riskA / totalRisk
											expectedB = newEvents * riskB / totalRisk
											With hazards(groupIndex, pairIndex)
												.Oa = .Oa + eventsByGroup(groupIndex)
												.Ob = .Ob + eventsByGroup(pairIndex)
												.Ea = .Ea + expectedA
												.EB = .EB + expectedB
												If totalRisk > 1 Then
													pairVariance = riskA * riskB / totalRisk / totalRisk * newEvents * oldEvents / (totalRisk - 1.0#)
													.V = .V + pairVariance
												End If
											End With
										End If
									End If
								Next pairIndex
							Next groupIndex

							For scoreIndex = 1 To numGroups
								If atRiskByGroup(scoreIndex) > 0 Then
									' Simplifies to observed minus expected, d_g - n_g * D / N.
									' For example, with n_g = 4, d_g = 2, N = 10 and D = 2 it
									' gives 2 - 0.8 = 1.2.
									score = atRiskByGroup(scoreIndex) * (eventsByGroup(scoreIndex) / atRiskByGroup(scoreIndex) - eventsByGroup(0) / atRiskByGroup(0))
									scoreRows(rowIndex, scoreIndex) = score
									score = atRiskByGroup(scoreIndex) / atRiskByGroup(0)
									For varIndex = 1 To numGroups
										If scoreIndex = varIndex Then
											delta = 1.0#
										Else
											delta = 0.0#
										End If

										If atRiskByGroup(varIndex) > 0 Then
											' The covariance term is the tie factor times (n_g /
											' N) * (delta - n_h / N), where delta is 1 on the
											' diagonal.
											difference = delta - atRiskByGroup(varIndex) / atRiskByGroup(0)
											varianceTerm = varianceScale * score * difference
											varianceRows(rowIndex, scoreIndex, varIndex) = varianceTerm
										End If
									Next varIndex
								End If
							Next scoreIndex
						End If
					End If
				End If
			End With
		Next rowIndex

		If timeCount > 0 Then
			ReDim sortOrder(0)
			' sortOrder maps sorted positions back to timeCount slots, and timeRows gives the row
			' index that holds that time's terms.
			ArraySorter.ArgSortDoubles(timeCount, sortedTimes, sortOrder)
			scale = 1.0#
			For timeIndex = 1 To timeCount
				rowNumber = timeRows(sortOrder(timeIndex))
				For groupIndex = 1 To numGroups
					scoreTotal(groupIndex) = scoreTotal(groupIndex) + scoreRows(rowNumber, groupIndex)
					For pairIndex = 1 To numGroups
						covariance(groupIndex, pairIndex) = covariance(groupIndex, pairIndex) + varianceRows(rowNumber, groupIndex, pairIndex)
					Next pairIndex
				Next groupIndex
			Next timeIndex
		End If

		MatrixRoutines.ComputeQuadraticForm(degrees, scoreTotal, covariance, result.ChiSquare)
		result.DegreesOfFreedom = degrees
		result.PValue = 1.0# - DistributionFunctions.ChiSquareCdf(result.ChiSquare, result.DegreesOfFreedom)

	End Sub

	''' <summary>
	''' Compares exactly two groups and returns early for any other count. It builds a grid of
	''' distinct record times and makes two recoded copies that are estimated separately. The
	''' statistic is a weighted sum, over the grid times up to the smaller group maximum, of the
	''' difference between the groups' Residuals(censorValue) times each gap. It is scaled by
	''' sqrt(n1*n2/(n1+n2)), and the result has 1 degree of freedom.
	''' </summary>
	Sub ComputeLogRankTest(ByVal censorValue As Integer, ByRef result As ChiSquareResult, ByRef state As AnalysisModels.WeibullState, ByRef factorList() As Factors.FactorType, ByRef groupValues() As Object, ByRef records() As AnalysisModels.GroupRecord, ByRef rows() As AnalysisModels.WeibullRowType)
		'Computes comparisons for the chi-square test

		Dim commonCount As Integer
		Dim timeCount As Integer
		Dim uniqueCount As Integer
		Dim eventRecords() As AnalysisModels.GroupRecord
		Dim competingRecords() As AnalysisModels.GroupRecord

		result.DegreesOfFreedom = -1.7E+308
		result.ChiSquare = -1.7E+308
		result.PValue = -1.7E+308
		If (state.LastRow <> 2) Then Exit Sub

		Dim groupSurvival(,) As Double
		Dim eventCounts(,) As Double
		Dim gaps() As Double
		Dim censorEvents(,) As Double
		Dim eventSurvival(,) As Double
		Dim competingSurvival(,) As Double
		Dim message As String
		Dim maxTime As Double
		Dim commonMax As Double
		Dim minTime As Double
		Dim atRisk(,) As Double
		Dim remaining As Double
		Dim statistic As Double
		Dim eventRows() As AnalysisModels.WeibullRowType
		Dim competingRows() As AnalysisModels.WeibullRowType
		Dim uniqueTimes() As Double
		Dim times() As Double
		Dim tailLoss(,) As Double
		Dim tailWeight(,) As Double
		Dim tailSurvival(,) As Double
		Dim varianceTerm As Double
		Dim tieTerm As Double
		Dim riskProduct As Double
		Dim contribution As Double
		Dim groupVariance() As Double
		Dim variance As Double
		Dim weights() As Double
		Dim eventState As AnalysisModels.WeibullState
		Dim competingState As AnalysisModels.WeibullState
		Dim eventGroupCounts() As Integer
		Dim eventByGroup(,) As AnalysisModels.GroupRecord
		Dim allGroupCounts() As Integer
		Dim competingGroupCounts() As Integer
		Dim competingByGroup(,) As AnalysisModels.GroupRecord
		Dim allByGroup(,) As AnalysisModels.GroupRecord
		Dim groupIndex As Integer
		Dim levelIndex As Integer
		Dim rowIndex As Integer
		Dim timeIndex As Integer
		Dim itemIndex As Integer
		Dim laterIndex As Integer

		Try
			ReDim times(state.RowCount)
			minTime = 1.7E+308
			maxTime = -1.7E+308
			message = ""

			For groupIndex = 1 To state.LastRow

				With state.Groups(groupIndex)

					For levelIndex = 0 To state.Precision
						' The -1.7E+308 markers left by ComputeEstimates for empty codes are
						' skipped, so the range spans every code that has rows, code 0 included.
						If (.TMn(levelIndex) <> -1.7E+308) Then If (.TMn(levelIndex) < minTime) Then minTime = .TMn(levelIndex)
						If (.TMx(levelIndex) <> -1.7E+308) Then If (.TMx(levelIndex) > maxTime) Then maxTime = .TMx(levelIndex)
					Next levelIndex

				End With
			Next groupIndex

			For rowIndex = 1 To state.RowCount
				If (records(rowIndex).Estimate >= minTime And records(rowIndex).Estimate <= maxTime) Then
					timeCount = timeCount + 1
					times(timeCount) = records(rowIndex).Estimate
				End If
			Next rowIndex
			ArraySorter.SortLeadingDoubles(timeCount, times)

			ReDim uniqueTimes(state.RowCount)
			commonMax = System.Math.Min(state.Groups(1).TMax, state.Groups(2).TMax)

			' uniqueTimes(0) is 0 and record times are positive, so the first grid time is always
			' kept.
			For rowIndex = 1 To timeCount
				If (times(rowIndex) <> uniqueTimes(uniqueCount)) Then
					uniqueCount = uniqueCount + 1
					If (times(rowIndex) <= commonMax) Then commonCount = commonCount + 1
					uniqueTimes(uniqueCount) = times(rowIndex)
				End If
			Next rowIndex

			' The last grid time at or before the smaller group maximum is dropped, because its
			' gap would run past that maximum. For example, with times 1, 2, 4, 7 and group maxima
			' 7 and 4, the count goes from 3 to 2, and gaps 1 and 2 are used.
			commonCount = commonCount - 1
			ReDim gaps(uniqueCount)
			For rowIndex = 1 To uniqueCount - 1
				gaps(rowIndex) = uniqueTimes(rowIndex + 1) - uniqueTimes(rowIndex)
			Next rowIndex

			ReDim Preserve uniqueTimes(uniqueCount)

			' In this copy the chosen code becomes 0 and every other code becomes 1, so rows that
			' were originally censored count as events.
			eventState = CType(state.Clone(), AnalysisModels.WeibullState)
			eventState.RowCount = rows.GetUpperBound(0)
			ReDim eventRows(eventState.RowCount)
			For rowIndex = 1 To eventState.RowCount

				eventRows(rowIndex) = CType(rows(rowIndex).Clone(), AnalysisModels.WeibullRowType)
				If (eventRows(rowIndex).Censor = censorValue) Then
					eventRows(rowIndex).Censor = 0
				Else
					eventRows(rowIndex).Censor = 1
				End If

			Next rowIndex

			ComputeEstimates(eventState, factorList, groupValues, eventRecords, eventRows, message)
			If (Len(message) > 0) Then
				result.HasError = True
				Exit Sub
			End If

			For groupIndex = 1 To eventState.LastRow
				' ColumnCount is set to each group in turn before its EstimateGroupSurvival call.
				eventState.ColumnCount = groupIndex
				WeibullFitting.EstimateGroupSurvival(eventState, eventRecords)
				ChartHelpers.PollForCancel()

			Next groupIndex

			' In this copy the chosen code becomes 1, any other non-zero code becomes 2, and
			' censored rows stay 0.
			competingState = CType(state.Clone(), AnalysisModels.WeibullState)
			competingState.RowCount = rows.GetUpperBound(0)
			ReDim competingRows(competingState.RowCount)
			For rowIndex = 1 To competingState.RowCount

				competingRows(rowIndex) = CType(rows(rowIndex).Clone(), AnalysisModels.WeibullRowType)
				If (competingRows(rowIndex).Censor = censorValue) Then
					competingRows(rowIndex).Censor = 1
				ElseIf (competingRows(rowIndex).Censor <> 0) Then
					competingRows(rowIndex).Censor = 2
				End If
			Next rowIndex

			ComputeEstimates(competingState, factorList, groupValues, competingRecords, competingRows, message)
			If (Len(message) > 0) Then
				result.HasError = True
				Exit Sub
			End If

			For groupIndex = 1 To competingState.LastRow
				competingState.ColumnCount = groupIndex
				WeibullFitting.EstimateGroupSurvival(competingState, competingRecords)
				ChartHelpers.PollForCancel()

			Next groupIndex

			ReDim groupSurvival(2, eventState.RowCount)
			ReDim eventByGroup(2, eventState.RowCount)
			ReDim eventGroupCounts(2)
			' Records are split per group from index 1, keeping their order. Slot 0 stays at its
			' default, and its Estimate is used as the lower bound for the first record.
			For groupIndex = 1 To 2
				eventGroupCounts(groupIndex) = 0

				For rowIndex = 1 To eventState.RowCount

					If (eventRecords(rowIndex).ParamCount = groupIndex) Then
						eventGroupCounts(groupIndex) = eventGroupCounts(groupIndex) + 1
						eventByGroup(groupIndex, eventGroupCounts(groupIndex)) = CType(eventRecords(rowIndex).Clone(), AnalysisModels.GroupRecord)
					End If
				Next rowIndex
			Next groupIndex

			groupSurvival(1, 0) = 1
			groupSurvival(2, 0) = 1

			For groupIndex = 1 To 2

				For timeIndex = 1 To uniqueCount

					For itemIndex = 1 To eventGroupCounts(groupIndex)

						' For each grid time this finds the first record whose time is after it
						' while the previous record's time is at or before it. The value comes
						' from the previous record, or 1 before the first record. Grid times at or
						' after a group's last record are never assigned and stay 0.
						If (uniqueTimes(timeIndex) < eventByGroup(groupIndex, itemIndex).Estimate And uniqueTimes(timeIndex) >= eventByGroup(groupIndex, itemIndex - 1).Estimate) Then

							If (itemIndex - 1 > 0) Then
								groupSurvival(groupIndex, timeIndex) = eventByGroup(groupIndex, itemIndex - 1).PValue
								Exit For
							Else
								groupSurvival(groupIndex, timeIndex) = 1
								Exit For
							End If
						End If

					Next itemIndex
				Next timeIndex

			Next groupIndex

			ReDim weights(eventState.RowCount)
			For timeIndex = 1 To commonCount
				If (groupSurvival(1, timeIndex) > 0 And groupSurvival(2, timeIndex) > 0) Then
					' For example, with n1 = n2 = 10, S1 = 0.8 and S2 = 0.5 at the previous grid
					' time, the weight is 20 * 0.4 / (8 + 5) ≈ 0.615. It is 0 whenever either
					' current survival is 0.
					weights(timeIndex) = (state.Groups(1).TCount + state.Groups(2).TCount) * groupSurvival(1, timeIndex - 1) * groupSurvival(2, timeIndex - 1) / (state.Groups(1).TCount * groupSurvival(1, timeIndex - 1) + state.Groups(2).TCount * groupSurvival(2, timeIndex - 1))
				Else
					weights(timeIndex) = 0
				End If
			Next timeIndex

			ReDim eventSurvival(2, state.RowCount)
			ReDim allByGroup(2, state.RowCount)
			ReDim allGroupCounts(2)
			ReDim atRisk(2, state.RowCount)
			ReDim eventCounts(2, state.RowCount)
			ReDim censorEvents(2, state.RowCount)

			For groupIndex = 1 To 2

				allGroupCounts(groupIndex) = 0
				For rowIndex = 1 To state.RowCount

					If (records(rowIndex).ParamCount = groupIndex) Then
						allGroupCounts(groupIndex) = allGroupCounts(groupIndex) + 1
						allByGroup(groupIndex, allGroupCounts(groupIndex)) = CType(records(rowIndex).Clone(), AnalysisModels.GroupRecord)
					End If
				Next rowIndex

			Next groupIndex

			For groupIndex = 1 To 2

				' remaining starts at the group total. After each bracketed time it becomes the
				' previous record's Upper minus its StdError, which is the number left after that
				' time.
				remaining = state.Groups(groupIndex).TCount

				For timeIndex = 1 To uniqueCount

					For itemIndex = 1 To allGroupCounts(groupIndex)

						atRisk(groupIndex, timeIndex) = remaining

						If (uniqueTimes(timeIndex) < allByGroup(groupIndex, itemIndex).Estimate And uniqueTimes(timeIndex) >= allByGroup(groupIndex, itemIndex - 1).Estimate) Then

							If (itemIndex - 1 > 0) Then

								eventSurvival(groupIndex, timeIndex) = allByGroup(groupIndex, itemIndex - 1).Residuals(censorValue)
								remaining = allByGroup(groupIndex, itemIndex - 1).Upper - allByGroup(groupIndex, itemIndex - 1).StdError

								Exit For

							Else

								eventSurvival(groupIndex, timeIndex) = 0

								Exit For
							End If
						End If

						' When a record sits exactly on the grid time, the bracket test on the
						' next item exits before the Else branch runs, so the counts stay set.
						' Lower supplies all events, and Coefficients(censorValue) supplies the
						' chosen code.
						If (uniqueTimes(timeIndex) = allByGroup(groupIndex, itemIndex).Estimate) Then
							eventCounts(groupIndex, timeIndex) = allByGroup(groupIndex, itemIndex).Lower
							censorEvents(groupIndex, timeIndex) = allByGroup(groupIndex, itemIndex).Coefficients(censorValue)
						Else
							eventCounts(groupIndex, timeIndex) = 0
							censorEvents(groupIndex, timeIndex) = 0
						End If

					Next itemIndex
				Next timeIndex

			Next groupIndex

			ReDim competingSurvival(2, competingState.RowCount)
			ReDim competingByGroup(2, competingState.RowCount)
			ReDim competingGroupCounts(2)
			For groupIndex = 1 To 2

				competingGroupCounts(groupIndex) = 0
				For rowIndex = 1 To competingState.RowCount
					If (competingRecords(rowIndex).ParamCount = groupIndex) Then
						competingGroupCounts(groupIndex) = competingGroupCounts(groupIndex) + 1
						competingByGroup(groupIndex, competingGroupCounts(groupIndex)) = CType(competingRecords(rowIndex).Clone(), AnalysisModels.GroupRecord)
					End If
				Next rowIndex
			Next groupIndex

			For groupIndex = 1 To 2
				For timeIndex = 1 To uniqueCount
					For itemIndex = 1 To competingGroupCounts(groupIndex)
						If (uniqueTimes(timeIndex) < competingByGroup(groupIndex, itemIndex).Estimate And uniqueTimes(timeIndex) >= competingByGroup(groupIndex, itemIndex - 1).Estimate) Then
							If (itemIndex - 1 > 0) Then
								' The competing copy supplies Residuals(2), the value for the
								' recoded other events, with 0 before the first record.
								competingSurvival(groupIndex, timeIndex) = competingByGroup(groupIndex, itemIndex - 1).Residuals(2)
								Exit For
							Else
								competingSurvival(groupIndex, timeIndex) = 0
								Exit For
							End If
						End If
					Next itemIndex
				Next timeIndex
			Next groupIndex

			statistic = 0.0#
			For timeIndex = 1 To commonCount
				statistic = statistic + weights(timeIndex) * (eventSurvival(1, timeIndex) - eventSurvival(2, timeIndex)) * gaps(timeIndex)
			Next timeIndex

			statistic = statistic * System.Math.Sqrt(state.Groups(1).TCount * state.Groups(2).TCount / (state.Groups(1).TCount + state.Groups(2).TCount))
			ReDim groupVariance(2)
			ReDim tailLoss(2, commonCount)
			ReDim tailWeight(2, commonCount)
			ReDim tailSurvival(2, commonCount)
			For groupIndex = 1 To 2
				For timeIndex = 1 To commonCount
					' The tail sums run from each grid time to the last common grid time and feed
					' that time's variance term.
					For laterIndex = timeIndex To commonCount
						tailLoss(groupIndex, timeIndex) = tailLoss(groupIndex, timeIndex) + weights(laterIndex) * gaps(laterIndex) * (1.0# - eventSurvival(groupIndex, laterIndex))
						tailWeight(groupIndex, timeIndex) = tailWeight(groupIndex, timeIndex) + weights(laterIndex) * gaps(laterIndex)
						tailSurvival(groupIndex, timeIndex) = tailSurvival(groupIndex, timeIndex) + weights(laterIndex) * gaps(laterIndex) * eventSurvival(groupIndex, laterIndex)
					Next laterIndex
					varianceTerm = censorEvents(groupIndex, timeIndex) * (tailLoss(groupIndex, timeIndex) - competingSurvival(groupIndex, timeIndex) * tailWeight(groupIndex, timeIndex)) ^ 2
					tieTerm = tailSurvival(groupIndex, timeIndex) ^ 2 * (eventCounts(groupIndex, timeIndex) - censorEvents(groupIndex, timeIndex))
					riskProduct = atRisk(groupIndex, timeIndex) * (atRisk(groupIndex, timeIndex) - 1)
					' A risk product of n*(n-1) that is 0 or below, meaning one or no subjects at
					' risk, adds nothing.
					If (riskProduct > 0) Then
						contribution = (varianceTerm + tieTerm) / riskProduct
						groupVariance(groupIndex) = groupVariance(groupIndex) + contribution
					End If
				Next timeIndex
			Next groupIndex

			variance = state.Groups(1).TCount * state.Groups(2).TCount * (groupVariance(1) + groupVariance(2)) / (state.Groups(1).TCount + state.Groups(2).TCount)
			result.DegreesOfFreedom = 1.0#
			' The variance pools both groups with the same n1*n2/(n1+n2) factor used to scale the
			' statistic.
			result.ChiSquare = statistic ^ 2 / variance
			result.PValue = 1.0# - DistributionFunctions.ChiSquareCdf(result.ChiSquare, result.DegreesOfFreedom)

		Catch ex As Exception
			result.HasError = True
		End Try

	End Sub

	Private Sub AccumulateTiedVariance(ByVal firstValue As Double, ByVal secondValue As Double, ByVal thirdValue As Double, ByRef totals() As Double, ByRef counts(,) As Double, ByRef assigned(,) As Double, ByRef variances(,) As Double, ByRef groupNums() As Integer, ByVal groupCount As Integer, ByRef scores() As Double, ByRef total As Double)
	End Sub

End Module
End Namespace
