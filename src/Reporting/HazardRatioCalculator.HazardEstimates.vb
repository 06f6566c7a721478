' Builds product-limit survival curves, cumulative hazards and their confidence limits for each
' group, plus kernel-smoothed hazard rates. SummarizeGroups splits rows by GroupNum, gathers time
' ranges and counts, and hands each group to CollapseTiedRows. CollapseTiedRows sorts and merges
' tied rows, then calls ComputeHazardAndSurvival, which fills each row's HT and ST values,
' standard errors and limits through ComputeHazardLimits and ComputeSurvivalLimits.
' ComputeGroupEstimates passes each group's rows to ComputeKernelHazard, which smooths the
' cumulative-hazard steps onto time grids held in row 0 of the output arrays. km.GroupCount
' carries the current group index between these routines, and -1.7E+308 marks values that could
' not be computed.
Namespace Reporting
	Partial Module HazardRatioCalculator
		''' <summary>
		''' Fills limits.Lower and limits.Upper for a survival probability in limits.Value with
		''' standard error limits.SE. Method 1 gives a linear interval clipped to [0,1], 2 a log-log
		''' interval, and any other value an arcsine-square-root interval; zValue is the normal
		''' multiplier.
		''' </summary>
		Public Sub ComputeSurvivalLimits(ByRef method As Integer, ByRef zValue As Double, ByRef limits As EstimateTypes.ConLimType)


			Dim ratio As Double
			Dim angle As Double
			Dim root As Double
			Dim factor As Double
			Dim lowerAngle As Double
			Dim upperAngle As Double
			Dim exponent As Double

			' A missing value or standard error yields missing limits instead of feeding the
			' marker into the arithmetic.
			If limits.Value = -1.7E+308 Or limits.SE = -1.7E+308 Then
				limits.Lower = -1.7E+308
				limits.Upper = -1.7E+308
				Return
			End If

			Select Case method

				Case 1

					limits.Lower = limits.Value - (zValue * limits.SE)
					If limits.Lower < 0 Then limits.Lower = 0
					limits.Upper = limits.Value + (zValue * limits.SE)
					If limits.Upper > 1 Then limits.Upper = 1

				Case 2

					ratio = limits.SE / limits.Value
					If limits.Value > 0 And limits.Value < 1 Then
						' The exponent is z·SE/(S·ln S), which is negative for S in (0,1), so
						' factor is below 1. For S=0.8, SE=0.05 and z=1.96 it is about -0.549, so
						' factor is 0.578 and the limits come out near 0.680 and 0.879. S of 0 or
						' above 1 leaves the limits as they were.
						exponent = zValue * ratio / Math.Log(limits.Value)
						' Math.Exp overflows to infinity a little above 709, so larger exponents
						' leave the limits unchanged.
						If exponent < 700 Then
							factor = Math.Exp(exponent)
							If (factor > 0) Then
								' Raising S to a power above 1 lowers it, so 1/factor gives the
								' lower limit and factor the upper one.
								limits.Lower = limits.Value ^ (1 / factor)
								limits.Upper = limits.Value ^ factor
							End If
						End If
					ElseIf limits.Value = 1 Then
						limits.Lower = 1
						limits.Upper = 1
					End If

				Case Else

					ratio = limits.SE / limits.Value
					root = Math.Sqrt(Math.Abs(limits.Value))
					' The angle is taken from the square root of S; the back-transform below
					' squares Math.Sin of the clamped angles.
					angle = SpecialFunctions.InvSin(root)

					If limits.Value > 0 And limits.Value < 1 Then
						factor = zValue / 2
						' The half-width reduces to z·SE/(2·sqrt(S(1−S))), the delta-method scale
						' of the arcsine-square-root transform.
						lowerAngle = angle - (factor * ratio * Math.Sqrt(limits.Value / (1 - limits.Value)))
						upperAngle = angle + (factor * ratio * Math.Sqrt(limits.Value / (1 - limits.Value)))

						If lowerAngle > 0 Then
							limits.Lower = lowerAngle
						Else
							limits.Lower = 0
						End If

						' Angles are kept between 0 and pi/2 so that squaring the sine maps them
						' monotonically back into [0,1].
						If upperAngle < 1.570796326794895 Then
							limits.Upper = upperAngle
						Else
							limits.Upper = 1.570796326794895
						End If

						limits.Lower = Math.Sin(limits.Lower) ^ 2
						limits.Upper = Math.Sin(limits.Upper) ^ 2

					ElseIf limits.Value = 1 Then
						limits.Lower = 1
						limits.Upper = 1
					End If

			End Select

		End Sub


		''' <summary>
		''' Uses the same scheme for a cumulative hazard H. Method 1 is linear, with the lower limit
		''' floored at 0 and no upper cap; 2 is H·exp(±z·SE/H); any other value works through the
		''' survival exp(−H) on the arcsine scale.
		''' </summary>
		Public Sub ComputeHazardLimits(ByRef method As Integer, ByRef zValue As Double, ByRef limits As EstimateTypes.ConLimType)


			Dim angle As Double
			Dim halfWidth As Double
			Dim factor As Double
			Dim upperAngle As Double
			Dim lowerAngle As Double

			If limits.Value = -1.7E+308 Or limits.SE = -1.7E+308 Then
				limits.Lower = -1.7E+308
				limits.Upper = -1.7E+308
				Return
			End If

			Select Case method

				Case 1

					limits.Lower = limits.Value - (zValue * limits.SE)
					If limits.Lower < 0 Then limits.Lower = 0
					limits.Upper = limits.Value + (zValue * limits.SE)

				Case 2

					If limits.Value > 0 Then
						' For H=0.5, SE=0.1 and z=1.96 the factor is exp(0.392)≈1.48, giving
						' limits of about 0.338 and 0.740. An H of zero or below leaves the limits
						' unchanged.
						factor = zValue * limits.SE / limits.Value
						If factor < 700 Then
							factor = Math.Exp(factor)
							If (factor > 0) Then
								limits.Lower = limits.Value / factor
								limits.Upper = limits.Value * factor
							End If
						End If
					End If

				Case Else

					If limits.Value <> 0 Then

						' exp(−H/2) is the square root of the survival implied by H, so the angle
						' sits on the same scale as the survival arcsine method.
						factor = Math.Exp(-limits.Value / 2)
						angle = SpecialFunctions.InvSin(factor)
						' Abs keeps the root defined when H is negative.
						halfWidth = zValue / 2 * limits.SE / Math.Sqrt(Math.Abs(Math.Exp(limits.Value) - 1))
						lowerAngle = angle - halfWidth
						upperAngle = angle + halfWidth
						If upperAngle >= 1.570796326794895 Then upperAngle = 1.570796326794895
						If lowerAngle < 0 Then lowerAngle = 0
						' -2·ln(sin θ) falls as θ grows, so the upper angle yields the lower
						' hazard limit and vice versa. An angle clamped to 0 is skipped because
						' its log would be infinite, and that limit keeps its prior value.
						If upperAngle <> -1.7E+308 And upperAngle <> 0 Then limits.Lower = -2 * Math.Log(Math.Abs(Math.Sin(upperAngle)))
						If lowerAngle <> -1.7E+308 And lowerAngle <> 0 Then limits.Upper = -2 * Math.Log(Math.Abs(Math.Sin(lowerAngle)))
					Else
						limits.Lower = -1.7E+308
						limits.Upper = -1.7E+308
					End If
			End Select

		End Sub


		''' <summary>
		''' Expects rows in the time order CollapseTiedRows leaves them in. Computes risk sets, the
		''' product-limit survival with Greenwood standard errors and the summed cumulative hazard,
		''' then their limits under km.CL_Type; row arrays are 1-based.
		''' </summary>
		Public Sub ComputeHazardAndSurvival(ByRef rowCount As Integer, ByRef km As ChartParameterTypes.KMType, ByRef rows() As ChartParameterTypes.KMRowType)


			Dim cumHazard As Double
			Dim row As Integer
			Dim laterRow As Integer
			Dim survival As Double
			Dim rowTime As Double
			Dim hazardVariance As Double
			Dim greenwoodSum As Double
			Dim survivalSE As Double


			'CALCULATES THE HAZARD, SURVIVAL, AND KM CONF. INTERVALS

			For row = 1 To rowCount

				'CALCULATE TIME REAL RISK SET SIZE
				rows(row).Risk = rows(row).Count
				rowTime = rows(row).Time
				For laterRow = row + 1 To rowCount
					' The risk set at a row's time is its own Count plus every later row whose
					' Time0 lies before that time.
					If rowTime > rows(laterRow).Time0 Then rows(row).Risk = rows(row).Risk + rows(laterRow).Count
				Next laterRow

				' Only rows with Censor 1 contribute events. HI is the event fraction d/n and Si
				' is its complement, so Count 2 with Risk 10 gives 0.2 and 0.8.
				If rows(row).Censor = 1 Then
					rows(row).HI = rows(row).Count / rows(row).Risk
					rows(row).Si = 1 - rows(row).HI
				End If
			Next row


			cumHazard = 0
			survival = 1
			greenwoodSum = 0
			hazardVariance = 0

			For row = 1 To rowCount
				' Standard errors and limits start as missing and are replaced only where the risk
				' set allows.
				rows(row).HT.SE = -1.7E+308
				rows(row).HT.Lower = -1.7E+308
				rows(row).HT.Upper = -1.7E+308

				rows(row).ST.SE = -1.7E+308
				rows(row).ST.Lower = -1.7E+308
				rows(row).ST.Upper = -1.7E+308


				If rows(row).Censor = 1 Then
					' Survival and cumulative hazard carry forward across censored rows, so each
					' row reports the running values at its time.
					survival = survival * rows(row).Si
					cumHazard = cumHazard + rows(row).HI
				End If

				rows(row).ST.Value = survival
				rows(row).HT.Value = cumHazard
				Call SpecialFunctions.AdjustLimit(rows(row).HT.Value, km.HazardMin, km.HazardMax)

				' hazardVariance accumulates across rows through UpdateAccumulator under
				' km.HazardVarType, and each row's SE is the root of the running total.
				If rows(row).Risk >= 1 Then
					If rows(row).Censor = 1 Then _
						Call UpdateAccumulator(km.HazardVarType, hazardVariance, rows(row).Count, rows(row).Risk)
					rows(row).HT.SE = Math.Sqrt(Math.Abs(hazardVariance))
					Call ComputeHazardLimits(km.CL_Type, km.ZAlpha, rows(row).HT)
					Call SpecialFunctions.AdjustLimit(rows(row).HT.Lower, km.HazardCLMin, km.HazardCLMax)
					Call SpecialFunctions.AdjustLimit(rows(row).HT.Upper, km.HazardCLMin, km.HazardCLMax)
				End If

				' VAR OF LOG(SI)
				If rows(row).Risk > rows(row).Count Then
					' Greenwood's sum adds d/(n(n−d)), for example 2/(10·8)=0.025, and the SE is
					' S·sqrt(sum). Requiring Risk above Count keeps the denominator nonzero.
					If rows(row).Censor = 1 Then greenwoodSum = greenwoodSum + rows(row).Count / (rows(row).Risk * (rows(row).Risk - rows(row).Count))
					survivalSE = survival * Math.Sqrt(Math.Abs(greenwoodSum))
					rows(row).ST.SE = survivalSE
					Call ComputeSurvivalLimits(km.CL_Type, km.ZAlpha, rows(row).ST)
				End If

			Next row

		End Sub


		''' <summary>
		''' Smooths the cumulative-hazard jumps of group km.GroupCount into hazard rates at the
		''' times held in row 0 of hazard. Rates, standard errors and log-scale limits go into row
		''' km.GroupCount of each array, and km.MaxHazardRate and km.MaxHazardRateCL are raised as
		''' needed.
		''' </summary>
		Public Sub ComputeKernelHazard(ByRef timeCount As Integer, ByRef hazard(,) As Double, ByRef lowerLimits(,) As Double, ByRef upperLimits(,) As Double, ByRef standardErrors(,) As Double, ByRef rows() As ChartParameterTypes.KMRowType, ByRef km As ChartParameterTypes.KMType)


			Dim scaledWeight As Double
			Dim increments() As Double
			Dim groupIndex As Integer
			Dim eventTimes() As Double
			Dim found As Integer
			Dim varianceSum As Double
			Dim rowIndex As Integer
			Dim prevHazard As Double
			Dim evalTime As Double
			Dim timeIndex As Integer
			Dim prevVariance As Double
			Dim hazardSum As Double
			Dim kernelWidth As Double
			Dim lastTime As Double
			Dim varIncrements() As Double
			Dim rowVariance As Double
			Dim eventCount As Integer
			Dim weight As Double
			Dim ratio As Double

			groupIndex = km.GroupCount
			' The arrays are sized by the group's N, and the loop below reads that many rows, so
			' rows must hold at least N entries.
			ReDim increments(km.KMGroups(groupIndex).N)
			ReDim eventTimes(km.KMGroups(groupIndex).N)
			ReDim varIncrements(km.KMGroups(groupIndex).N)
			eventCount = 0
			prevHazard = 0
			prevVariance = 0

			' LOAD UP TIME BETWEEN FAILURES AND DELTA'S FOR KERNEL FUNCTION
			For rowIndex = 1 To km.KMGroups(groupIndex).N
				' Each event row with a known cumulative hazard yields its jump in H, and its jump
				' in variance, from the previous event; Abs keeps the variance step non-negative.
				If rows(rowIndex).Censor = 1 And rows(rowIndex).HT.Value <> -1.7E+308 Then
					eventCount = eventCount + 1
					eventTimes(eventCount) = rows(rowIndex).Time
					rowVariance = rows(rowIndex).HT.SE * rows(rowIndex).HT.SE
					increments(eventCount) = rows(rowIndex).HT.Value - prevHazard
					varIncrements(eventCount) = Math.Abs(rowVariance - prevVariance)
					prevHazard = rows(rowIndex).HT.Value
					prevVariance = rowVariance
				End If
			Next rowIndex

			ChartHelpers.PollForCancel()
			' With one event or none, the output arrays are left untouched for this group.
			If (eventCount <= 1) Then
				Return
			End If

			lastTime = eventTimes(eventCount)
			' BandWidthType 0 takes BandWidthAmt as a width in time units; otherwise it is a
			' percentage of km.TMaxFail, so 20 with TMaxFail 50 gives 10.
			If km.BandWidthType = 0 Then
				km.BandWidth = km.BandWidthAmt
			Else
				km.BandWidth = km.BandWidthAmt / 100 * km.TMaxFail
			End If

			' A non-positive width falls back to 1000, and any width is then capped at
			' km.TMaxFail.
			If km.BandWidth <= 0 Then km.BandWidth = 1000
			If km.BandWidth > km.TMaxFail Then km.BandWidth = km.TMaxFail
			kernelWidth = km.BandWidth
			For timeIndex = 1 To timeCount
				If timeIndex Mod 50 = 0 Then ChartHelpers.PollForCancel()
				evalTime = hazard(0, timeIndex)
				' Grid times past the last overall failure get missing values.
				If evalTime <= km.TMaxFail Then
					' set initial values for weighted sum and kernel sum at 0
					hazardSum = 0
					varianceSum = 0
					found = 0
					For rowIndex = 1 To eventCount
						' Weights calculated here, similar to those in hazard
						weight = WeibullFitter.KernelWeight(km.Kernel, kernelWidth, evalTime, eventTimes(rowIndex), lastTime)
						' Event times rise, so once positive weights have been seen, a zero weight
						' ends the scan. This relies on the kernel weights being nonzero over one
						' contiguous run of event times.
						If weight > 0 Then
							found = 1
							' The rate is the sum of (K/b)·ΔH, and its variance is the sum of
							' (K/b)²·ΔVar.
							scaledWeight = weight / kernelWidth
							hazardSum = hazardSum + scaledWeight * increments(rowIndex)
							varianceSum = varianceSum + scaledWeight * scaledWeight * varIncrements(rowIndex)
						ElseIf found = 1 Then
							Exit For
						End If
					Next rowIndex
					' A sum of zero or below marks the rate and its limits missing rather than
					' storing 0.
					If hazardSum > 0 Then
						hazard(groupIndex, timeIndex) = hazardSum
						If hazardSum > km.MaxHazardRate Then km.MaxHazardRate = hazardSum
						standardErrors(groupIndex, timeIndex) = Math.Sqrt(Math.Abs(varianceSum))
						If hazard(groupIndex, timeIndex) <> -1.7E+308 Then
							If hazard(groupIndex, timeIndex) > 0 Then
								' Limits are h·exp(∓z·SE/h); for h=0.1, SE=0.02 and z=1.96 the
								' ratio is 0.392, giving about 0.068 and 0.148. A ratio of 300 or
								' more gives a missing upper limit instead of calling Exp.
								ratio = km.ZAlpha * standardErrors(groupIndex, timeIndex) / hazard(groupIndex, timeIndex)
								If (-ratio) < 300 Then
									lowerLimits(groupIndex, timeIndex) = hazard(groupIndex, timeIndex) * Math.Exp(-ratio)
								Else
									lowerLimits(groupIndex, timeIndex) = -1.7E+308
								End If
								If ratio < 300 Then
									upperLimits(groupIndex, timeIndex) = hazard(groupIndex, timeIndex) * Math.Exp(ratio)
								Else
									upperLimits(groupIndex, timeIndex) = -1.7E+308
								End If

								If lowerLimits(groupIndex, timeIndex) > km.MaxHazardRateCL Then km.MaxHazardRateCL = lowerLimits(groupIndex, timeIndex)
								If upperLimits(groupIndex, timeIndex) > km.MaxHazardRateCL Then km.MaxHazardRateCL = upperLimits(groupIndex, timeIndex)
							End If
						Else
							lowerLimits(groupIndex, timeIndex) = -1.7E+308
							upperLimits(groupIndex, timeIndex) = -1.7E+308
						End If
					Else
						hazard(groupIndex, timeIndex) = -1.7E+308
						standardErrors(groupIndex, timeIndex) = -1.7E+308
						lowerLimits(groupIndex, timeIndex) = -1.7E+308
						upperLimits(groupIndex, timeIndex) = -1.7E+308
					End If
				Else
					hazard(groupIndex, timeIndex) = -1.7E+308
					standardErrors(groupIndex, timeIndex) = -1.7E+308
					lowerLimits(groupIndex, timeIndex) = -1.7E+308
					upperLimits(groupIndex, timeIndex) = -1.7E+308
				End If
			Next timeIndex

		End Sub


		''' <summary>
		''' Sorts the rows by time and censor status, then merges adjacent rows that share time,
		''' Time0 when km.Time0Var is nonzero, and censor status, adding their Counts. It then
		''' shrinks rowCount to the merged count and recomputes hazard and survival on the result.
		''' </summary>
		Public Sub CollapseTiedRows(ByRef rowCount As Integer, ByRef km As ChartParameterTypes.KMType, ByRef rows() As ChartParameterTypes.KMRowType)


			Dim censorKeys() As Double
			Dim sourceRow As Integer
			Dim order() As Integer
			Dim collapsed() As ChartParameterTypes.KMRowType
			Dim times() As Double
			Dim index As Integer
			Dim newCount As Integer
			Dim currentTime As Double
			Dim currentCensor As Integer
			Dim currentTime0 As Double


			'SORT IN ROW ORDER BY TIME FOLLOWED BY CENSOR STATUS
			' THIS CAUSES UNCENSORED TO PRECEDE CENSORED IF AT SAME TIME

			If rowCount = 0 Then Return
			ReDim censorKeys(rowCount)
			ReDim times(rowCount)
			ReDim collapsed(rowCount)

			For index = 1 To rowCount
				With rows(index)
					times(index) = .Time
					' Negating Censor ranks events (1) ahead of censored rows (0) at the same
					' time, which the event-first order in ComputeHazardAndSurvival depends on.
					censorKeys(index) = 0 - .Censor
				End With
			Next index

			ReDim order(rowCount)
			' order receives original row indices in ranked order; rows itself is not moved until
			' the merged copies are written back.
			Call ArraySorter.RankByTwoDoubleKeys(rowCount, times, censorKeys, order)

			times = Nothing
			censorKeys = Nothing


			If km.Time0Var = 0 Then
				For index = 1 To rowCount
					sourceRow = order(index)
					With rows(sourceRow)
						If index = 1 Then
							newCount = 1
							collapsed(newCount) = rows(sourceRow).Clone
							currentTime = .Time
							currentCensor = .Censor
						' Rows at time 5 of (event, 1), (event, 1) and (censored, 1) become (5,
						' event, 2) and (5, censored, 1).
						ElseIf .Time = currentTime Then
							' ELSE DUPLICATE SO COMBINE
							If currentCensor = .Censor Then
								' COMBINE ROW INTO CURRENT ROW
								With collapsed(newCount)
									.Count = .Count + rows(sourceRow).Count
								End With
							Else
								' SOMETHING DIFFERENT LIKE UNCENSORED = CENSORED, SO NEW ROW
								newCount = newCount + 1
								' A change of censor status at the same time starts a new row but
								' keeps currentTime, so later ties with the new status merge into
								' it.
								collapsed(newCount) = rows(sourceRow).Clone
								currentCensor = .Censor
							End If
						Else
							newCount = newCount + 1
							collapsed(newCount) = rows(sourceRow).Clone
							currentTime = .Time
							currentCensor = .Censor
						End If
					End With
				Next index
			Else
				' BEGIN CASE 2: TIME 0 VARIABLE IS PRESENT
				For index = 1 To rowCount
					sourceRow = order(index)
					With rows(sourceRow)
						If index = 1 Then
							newCount = 1
							collapsed(newCount) = rows(sourceRow).Clone
							currentTime = .Time
							currentTime0 = .Time0
							currentCensor = .Censor
						ElseIf .Time = currentTime And .Time0 = currentTime0 Then
							' ELSE DUPLICATE SO COMBINE
							If currentCensor = .Censor Then
								' COMBINE ROW INTO CURRENT ROW
								With collapsed(newCount)
									.Count = .Count + rows(sourceRow).Count
								End With
							Else
								' SOMETHING DIFFERENT LIKE U = C
								' SO NEW ROW
								newCount = newCount + 1
								collapsed(newCount) = rows(sourceRow).Clone
								currentCensor = .Censor
							End If
						Else
							newCount = newCount + 1
							collapsed(newCount) = rows(sourceRow).Clone
							currentTime = .Time
							currentTime0 = .Time0
							currentCensor = .Censor
						End If
					End With
				Next index
			End If

			rowCount = newCount
			For index = 1 To rowCount
				' Merged clones fill the first newCount slots; entries beyond them stay in the
				' array but fall outside rowCount.
				rows(index) = collapsed(index).Clone
			Next index

			collapsed = Nothing

			Call ComputeHazardAndSurvival(rowCount, km, rows)

		End Sub


		''' <summary>
		''' Splits rows by GroupNum, records per-group and overall time ranges and row and weight
		''' totals, and collapses each group's ties. rows is then rebuilt as the groups' collapsed
		''' rows concatenated in group order, with km.SampleCount reset to their total.
		''' </summary>
		Public Sub SummarizeGroups(ByRef km As ChartParameterTypes.KMType, ByRef rows() As ChartParameterTypes.KMRowType, ByRef panel As ZENDEZO.PanelFrm)


			Dim censorCode As Integer
			Dim rowWeight As Double
			Dim groupIndex As Integer
			Dim rowIndex As Integer
			Dim totalCount As Integer
			Dim allRows() As ChartParameterTypes.KMRowType
			Dim groupRows() As ChartParameterTypes.KMRowType
			Dim currentRow As ChartParameterTypes.KMRowType
			Dim rowTime As Double
			Dim rowsInGroup As Integer


			' SORT ALL STRATA, TIMES AND CENSOR CODES BY GROUP

			totalCount = 0
			ReDim allRows(km.SampleCount)
			For groupIndex = 1 To km.NumGroups
				Call StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(1157168) & groupIndex.ToString)
				' Group extremes start at opposite ends of the Double range so the first row sets
				' them.
				km.KMGroups(groupIndex).TMax = -1.7E+308
				km.KMGroups(groupIndex).TMin = 1.7E+308
				km.KMGroups(groupIndex).TMaxCensor = -1.7E+308
				km.KMGroups(groupIndex).TMaxFail = -1.7E+308
				km.KMGroups(groupIndex).TMinCensor = 1.7E+308
				km.KMGroups(groupIndex).TMinFail = 1.7E+308
				' km.GroupCount holds the group being processed for the routines called below.
				km.GroupCount = groupIndex
				' LOAD ONLY DATA FOR THIS GROUP
				ReDim groupRows(km.SampleCount)
				rowsInGroup = 0
				For rowIndex = 1 To km.SampleCount
					If rows(rowIndex).GroupNum = groupIndex Then
						rowsInGroup = rowsInGroup + 1
						groupRows(rowsInGroup) = rows(rowIndex).Clone
						currentRow = groupRows(rowsInGroup)
						rowTime = currentRow.Time
						rowWeight = currentRow.Count
						censorCode = currentRow.Censor
						With km.KMGroups(groupIndex)
							If rowTime > .TMax Then .TMax = rowTime
							If rowTime < .TMin Then .TMin = rowTime
							' ADD FAILURE OR CENSOR COUNTS TO TOTAL N FOR GROUP
							If censorCode = 0 Then
								If rowTime > .TMaxCensor Then .TMaxCensor = rowTime
								If rowTime < .TMinCensor Then .TMinCensor = rowTime
								.NumRowsCensor = .NumRowsCensor + 1
								' N counts raw rows here and is replaced by the collapsed row
								' count after CollapseTiedRows.
								.N = .N + 1
								.SumRowsCensor = .SumRowsCensor + rowWeight
							Else
								If rowTime > .TMaxFail Then .TMaxFail = rowTime
								If rowTime < .TMinFail Then .TMinFail = rowTime
								.NumRowsFail = .NumRowsFail + 1
								.N = .N + 1
								.SumRowsFail = .SumRowsFail + rowWeight
							End If
						End With
						' The overall km totals accumulate over all groups and are not reset
						' within this routine.
						If rowTime > km.TMax Then km.TMax = rowTime
						If rowTime < km.TMin Then km.TMin = rowTime
						If censorCode = 0 Then
							If rowTime > km.TMaxCensor Then km.TMaxCensor = rowTime
							If rowTime < km.TMinCensor Then km.TMinCensor = rowTime
							km.NumRowsCensor = km.NumRowsCensor + 1
							km.SumRowsCensor = km.SumRowsCensor + rowWeight
						Else
							If rowTime > km.TMaxFail Then km.TMaxFail = rowTime
							If rowTime < km.TMinFail Then km.TMinFail = rowTime
							km.NumRowsFail = km.NumRowsFail + 1
							km.SumRowsFail = km.SumRowsFail + rowWeight
						End If
					End If
				Next rowIndex

				' rowsInGroup comes back as the number of collapsed rows, which decides how many
				' rows are appended.
				Call CollapseTiedRows(rowsInGroup, km, groupRows)

				For rowIndex = 1 To rowsInGroup
					totalCount = totalCount + 1
					allRows(totalCount) = groupRows(rowIndex).Clone
				Next rowIndex

				km.KMGroups(groupIndex).N = rowsInGroup
			Next groupIndex
			groupRows = Nothing

			' REDIM ORIGINAL ROW TIME,CENSORCODE MATRIX
			km.SampleCount = totalCount
			ReDim rows(totalCount)
			For rowIndex = 1 To totalCount
				rows(rowIndex) = allRows(rowIndex).Clone
			Next rowIndex
			allRows = Nothing

			ReDim km.GroupLastObs(km.NumGroups)
			' Rows are now contiguous by group, so GroupLastObs(g) ends as the index of group g's
			' final row; the scan keeps the last match.
			If km.NumGroups = 1 Then
				km.GroupLastObs(1) = km.SampleCount
			Else
				For groupIndex = 1 To km.NumGroups
					For rowIndex = 1 To km.SampleCount
						If rows(rowIndex).GroupNum = groupIndex Then km.GroupLastObs(groupIndex) = rowIndex
					Next rowIndex
				Next groupIndex
			End If

			' With km.Method 0, the hazard ratio step runs on the rebuilt rows.
			If km.Method = 0 Then Call ComputeHazardRatios(km, rows, panel)

		End Sub


		''' <summary>
		''' Allocates the kernel-hazard outputs, with row 0 for evaluation times and one row per
		''' group, and fills the time rows. Then, for each group, it extracts that group's rows into
		''' groupRows and runs both kernel smoothings and the restricted mean calculation.
		''' </summary>
		Public Sub ComputeGroupEstimates(ByRef km As ChartParameterTypes.KMType, ByRef rows() As ChartParameterTypes.KMRowType, ByRef groupRows() As ChartParameterTypes.KMRowType)

			' ZEROTH STEP: initialize
			km.HazardRatios = New Double((km.NumGroups), km.NumRelTimes) {}
			km.HazardRatioVariances = New Double((km.NumGroups), km.NumRelTimes) {}
			km.HRCLU = New Double((km.NumGroups), km.NumRelTimes) {}
			km.HazardRatioLowerLimits = New Double((km.NumGroups), km.NumRelTimes) {}
			km.HazNP = New Double((km.NumGroups), km.LinePlotParameters.NumSurvivors) {}
			km.HazNPV = New Double((km.NumGroups), km.LinePlotParameters.NumSurvivors) {}
			km.HazNPCLU = New Double((km.NumGroups), km.LinePlotParameters.NumSurvivors) {}
			km.HazNPCLL = New Double((km.NumGroups), km.LinePlotParameters.NumSurvivors) {}

			' First populate equally-spaced TMax values
			Dim hz As Double = km.TMaxFail / (km.LinePlotParameters.NumSurvivors - 1.0)
			Dim hz2 As Double = -hz
			For TIndex = 1 To km.LinePlotParameters.NumSurvivors
				hz2 = hz2 + hz
				km.HazNP(0, TIndex) = hz2
			Next
			For i = 1 To km.NumRelTimes
				' The other grid takes its evaluation times from km.RelTimes.
				km.HazardRatios(0, i) = km.RelTimes(i)
			Next i

			Dim number_levels As Integer
			For ilevel = 1 To km.NumGroups	' To get one by one set of means, std err, CLs
				' GroupCount must be set before the kernel calls, which take the group index, and
				' that group's N, from it.
				km.GroupCount = ilevel
				' Get each group analysis separately rather than for one overall
				ReDim groupRows(km.SampleCount)
				number_levels = 0
				For i = 1 To km.SampleCount
					If rows(i).GroupNum = ilevel Then
						number_levels = number_levels + 1
						groupRows(number_levels) = rows(i).Clone
					End If
				Next i
				' Redim groupRows to get rid of any extra space
				ReDim Preserve groupRows(number_levels)

				' ComputeKernelHazard reads KMGroups(group).N rows, which matches number_levels
				' once SummarizeGroups has set N to the collapsed count. Its standard errors are
				' written into HazardRatioVariances and HazNPV.
				Call ComputeKernelHazard(km.NumRelTimes, km.HazardRatios, km.HazardRatioLowerLimits, km.HRCLU, km.HazardRatioVariances, groupRows, km)
				Call ComputeKernelHazard(km.LinePlotParameters.NumSurvivors, km.HazNP, km.HazNPCLL, km.HazNPCLU, km.HazNPV, groupRows, km)
				Call ComputeRestrictedMeanTimes(ilevel, number_levels, groupRows, km)
			Next ilevel

		End Sub

	End Module
End Namespace
