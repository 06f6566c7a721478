' Builds pieces of a report and computes test statistics for it. The first methods pick a test
' code from a test type and sidedness, wrap a cloned fill in a fill format, and append
' string-table lines to a header according to a look's design number and its BFE and BFH binding
' flags. The remaining functions compute z-type statistics from 1-based arrays: one-sample mean
' and proportion statistics, margin-shifted equivalence variants in two opposite directions, and
' two-sample proportion differences with pooled or unpooled variance, optional continuity
' correction and zero-cell adjustment. The statistic functions share no state; each counts its own
' input and returns a boxed Double, with -1.7E+308 as the sentinel whenever no usable value
' exists.
Namespace Reporting
Partial Module PlotFrameLayout
	''' <summary>
	''' Maps a test type and a sides count to a code. For type 0, sides = 1 gives 2 and any other
	''' sides value gives 3; type 1 gives 2 and type 2 gives 3 whatever sides is. Any other type
	''' falls through every case and returns the initial 0.
	''' </summary>
	Function SelectTestCode(ByVal testType As Integer, ByVal sides As Integer) As Integer
		Dim result As Integer
		result = 0
		Select Case testType
			Case 0
				If sides = 1 Then
					result = 2
				Else
					result = 3
				End If
			Case Is = 1
				result = 2
			Case Is = 2
				result = 3
		End Select
		Return result
	End Function

	''' <summary>
	''' Clones the fill before storing it, so later changes to the caller's fill do not reach the
	''' returned format; the ByRef fill itself is never written. Clone returns Object, hence the
	''' CType back to FillStructure. FillType and TransparencyType are always set to 0, and only the
	''' transparency comes from the caller.
	''' </summary>
	Function CreateFillFormat(ByRef fill As LegendStructures.FillStructure, ByVal transparency As Integer) As LegendStructures.FillFormatStructure
		Dim format As LegendStructures.FillFormatStructure

		Dim fillCopy As LegendStructures.FillStructure = CType(fill.Clone, LegendStructures.FillStructure)
		format.Fill = fillCopy
		format.FillType = 0
		format.Transparency = transparency
		format.TransparencyType = 0

		Return format
	End Function

	''' <summary>
	''' Appends one or two formatted lines to the header depending on the design number and binding
	''' flags, always with format argument 3. Designs 1 to 3, and any value not listed, append
	''' nothing.
	''' </summary>
	Sub AddBindingRules(ByVal look As GroupSequentialModule.LookType, ByRef header As Reporting2.HeType)
		Select Case look.GSDesign
			Case 1
			Case 2
			Case 3
			' Designs 4 and 7 and designs 5 and 8 run identical code, so a change to one pair must
			' be repeated in the other to keep them alike.
			Case 4, 7
				If look.BFE.Binding = 0 Then
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, header, 3)
				Else
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, header, 3)
				End If
			Case 5, 8
				If look.BFE.Binding = 0 Then
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, header, 3)
				Else
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, header, 3)
				End If
			' Designs 6 and 9 look at both flags. When both are 0 or neither mixed case matches, a
			' single line is written; each mixed combination writes two lines using a different
			' pair of label strings.
			Case 6, 9
				If look.BFE.Binding = 0 And look.BFH.Binding = 0 Then
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, header, 3)
				ElseIf look.BFE.Binding = 0 And look.BFH.Binding = 1 Then
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, header, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, header, 3)
				ElseIf look.BFE.Binding = 1 And look.BFH.Binding = 0 Then
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, header, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, header, 3)
				Else
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, header, 3)
				End If
		End Select
	End Sub

	''' <summary>
	''' A nonzero mode skips the design logic and writes one fixed line. With mode 0, the number of
	''' lines depends on the design and flags, from one line for designs 1 to 3 to three lines for
	''' design 6 with mixed flags. Designs outside 1 to 9 write nothing.
	''' </summary>
	Sub WriteDesignNotes(ByVal mode As Integer, ByVal look As GroupSequentialModule.LookType, ByRef header As Reporting2.HeType)
		If mode = 0 Then
			Select Case look.GSDesign
				Case 1, 2, 3
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115592), 0, StringTable.ReadString(1115659), 0, header, 3)
				Case 4, 5, 7, 8
					If look.BFE.Binding = 0 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115592), 0, StringTable.ReadString(1115659), 0, header, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115676), 0, StringTable.ReadString(1115659), 0, header, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115592), 0, StringTable.ReadString(1115659), 0, header, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115759), 0, StringTable.ReadString(1115850), 0, header, 3)
					End If
				' Both mixed-flag branches for design 6 write the same three lines; only the
				' both-zero and fallback cases differ, each writing two.
				Case 6
					If look.BFE.Binding = 0 And look.BFH.Binding = 0 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115592), 0, StringTable.ReadString(1115659), 0, header, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115676), 0, StringTable.ReadString(1115659), 0, header, 3)
					ElseIf look.BFE.Binding = 0 And look.BFH.Binding = 1 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115592), 0, StringTable.ReadString(1115659), 0, header, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115676), 0, StringTable.ReadString(1115659), 0, header, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115759), 0, StringTable.ReadString(1115850), 0, header, 3)
					ElseIf look.BFE.Binding = 1 And look.BFH.Binding = 0 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115592), 0, StringTable.ReadString(1115659), 0, header, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115676), 0, StringTable.ReadString(1115659), 0, header, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115759), 0, StringTable.ReadString(1115850), 0, header, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115592), 0, StringTable.ReadString(1115659), 0, header, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115759), 0, StringTable.ReadString(1115850), 0, header, 3)
					End If
				' Design 9 matches design 6 except that the first line from the design 1 to 3 case
				' is never written.
				Case 9
					If look.BFE.Binding = 0 And look.BFH.Binding = 0 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115676), 0, StringTable.ReadString(1115659), 0, header, 3)
					ElseIf look.BFE.Binding = 0 And look.BFH.Binding = 1 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115676), 0, StringTable.ReadString(1115659), 0, header, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115759), 0, StringTable.ReadString(1115850), 0, header, 3)
					ElseIf look.BFE.Binding = 1 And look.BFH.Binding = 0 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115676), 0, StringTable.ReadString(1115659), 0, header, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115759), 0, StringTable.ReadString(1115850), 0, header, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115759), 0, StringTable.ReadString(1115850), 0, header, 3)
					End If
			End Select
		Else
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1115867), 0, StringTable.ReadString(1115850), 0, header, 3)
		End If
	End Sub

	''' <summary>
	''' Tests a sample mean against mean0 using standard error Sqrt(mean0 / n), so the variance is
	''' taken to equal mean0. Values are read from index 1 to n; index 0 is ignored and the array
	''' must reach index n. Example: values 2, 4, 6 with mean0 = 3 give mean 4, standard error 1 and
	''' a result of 1.
	''' </summary>
	Function OneSampleMeanStatistic(ByRef n As Integer, ByRef values() As Double, ByRef mean0 As Double) As Object
		Dim i As Integer
		Dim total, mean, stdErr As Double

		total = 0
		For i = 1 To n
			total = total + values(i)
		Next
		' With n of 0 or less the loop does not run and the sentinel is returned. A negative mean0
		' makes Sqrt return NaN, which fails the > 0 test and also yields the sentinel.
		If n > 0 Then
			mean = total / n
			stdErr = Math.Sqrt(mean0 / n)
			If stdErr > 0 Then
				OneSampleMeanStatistic = (mean - mean0) / stdErr
			Else
				OneSampleMeanStatistic = -1.7E+308
			End If
		Else
			OneSampleMeanStatistic = -1.7E+308
		End If
	End Function

	''' <summary>
	''' Same statistic as OneSampleMeanStatistic, shifted by a margin: side 1 subtracts the margin
	''' from the difference, and any other side adds it. Example: mean 4, mean0 3, margin 0.5 and
	''' standard error 1 give 0.5 for side 1 and 1.5 otherwise.
	''' </summary>
	Function OneSampleEquivalenceStatistic(ByRef n As Integer, ByRef values() As Double, ByRef mean0 As Double, ByRef side As Integer, ByRef margin As Double) As Object
		Dim i As Integer
		Dim total, mean, stdErr As Double

		total = 0
		For i = 1 To n
			total = total + values(i)
		Next
		If n > 0 Then
			mean = total / n
			stdErr = Math.Sqrt(mean0 / n)
			If stdErr > 0 Then
				Select Case side
					Case 1
						OneSampleEquivalenceStatistic = (mean - mean0 - margin) / stdErr
					Case Else
						OneSampleEquivalenceStatistic = (mean - mean0 + margin) / stdErr
				End Select
			Else
				OneSampleEquivalenceStatistic = -1.7E+308
			End If
		Else
			OneSampleEquivalenceStatistic = -1.7E+308
		End If

	End Function

	''' <summary>
	''' Mirror of OneSampleEquivalenceStatistic with the margin signs swapped: side 1 adds the
	''' margin and any other side subtracts it.
	''' </summary>
	Function ReversedEquivalenceStatistic(ByRef n As Integer, ByRef values() As Double, ByRef mean0 As Double, ByRef side As Integer, ByRef margin As Double) As Object
		Dim i As Integer
		Dim total, mean, stdErr As Double

		total = 0
		For i = 1 To n
			total = total + values(i)
		Next
		If n > 0 Then
			mean = total / n
			stdErr = Math.Sqrt(mean0 / n)
			If stdErr > 0 Then
				Select Case side
					Case 1
						ReversedEquivalenceStatistic = (mean - mean0 + margin) / stdErr
					Case Else
						ReversedEquivalenceStatistic = (mean - mean0 - margin) / stdErr
				End Select
			Else
				ReversedEquivalenceStatistic = -1.7E+308
			End If
		Else
			ReversedEquivalenceStatistic = -1.7E+308
		End If
	End Function

	''' <summary>
	''' Treats each value as binary: exactly 0 counts as a failure and anything else, including
	''' negatives, as a success. The standard error uses the hypothesised p0, not the observed
	''' proportion. Example: values 1, 0, 1, 1 with p0 = 0.5 give proportion 0.75, standard error
	''' Sqrt(0.25 / 4) = 0.25 and a result of 1.
	''' </summary>
	Function ProportionStatistic(ByRef n As Integer, ByRef values() As Double, ByRef p0 As Double) As Object

		Dim i As Integer
		Dim total, successes, failures, proportion, stdErr As Double

		successes = 0
		failures = 0
		For i = 1 To n
			If values(i) = 0 Then
				failures = failures + 1
			Else
				successes = successes + 1
			End If
		Next i
		total = successes + failures
		If total > 0 Then
			proportion = successes / total
			stdErr = Math.Sqrt(p0 * (1 - p0) / total)
		End If
		' When total is 0, stdErr keeps its default 0, but the total < 1 test returns the sentinel
		' before stdErr is examined. A p0 of 0 or 1 also gives a zero standard error and the
		' sentinel.
		If total < 1 Then
			ProportionStatistic = -1.7E+308
		ElseIf stdErr > 0 Then
			ProportionStatistic = (proportion - p0) / stdErr
		Else
			ProportionStatistic = -1.7E+308
		End If
	End Function

	''' <summary>
	''' Proportion statistic shifted by a margin, with the same sign rule as
	''' OneSampleEquivalenceStatistic: side 1 subtracts the margin and any other side adds it.
	''' </summary>
	Function ProportionEquivalenceStatistic(ByRef n As Integer, ByRef values() As Double, ByRef p0 As Double, ByRef side As Integer, ByRef margin As Double) As Object
		Dim i As Integer
		Dim total, successes, failures, proportion, stdErr As Double

		successes = 0
		failures = 0
		For i = 1 To n
			If values(i) = 0 Then
				failures = failures + 1
			Else
				successes = successes + 1
			End If
		Next i
		total = successes + failures
		If total > 0 Then
			proportion = successes / total
			stdErr = Math.Sqrt(p0 * (1 - p0) / total)
		End If
		If total < 1 Then
			ProportionEquivalenceStatistic = -1.7E+308
		ElseIf stdErr > 0 Then
			Select Case side
				Case 1
					ProportionEquivalenceStatistic = (proportion - p0 - margin) / stdErr
				Case Else
					ProportionEquivalenceStatistic = (proportion - p0 + margin) / stdErr
			End Select
		Else
			ProportionEquivalenceStatistic = -1.7E+308
		End If
	End Function

	''' <summary>
	''' Proportion form of ReversedEquivalenceStatistic: side 1 adds the margin and any other side
	''' subtracts it.
	''' </summary>
	Function ReversedProportionEquivalenceStatistic(ByRef n As Integer, ByRef values() As Double, ByRef p0 As Double, ByRef side As Integer, ByRef margin As Double) As Object
		Dim i As Integer
		Dim total, successes, failures, proportion, stdErr As Double

		successes = 0
		failures = 0
		For i = 1 To n
			If values(i) = 0 Then
				failures = failures + 1
			Else
				successes = successes + 1
			End If
		Next i
		total = successes + failures
		If total > 0 Then
			proportion = successes / total
			stdErr = Math.Sqrt(p0 * (1 - p0) / total)
		End If
		If total < 1 Then
			ReversedProportionEquivalenceStatistic = -1.7E+308
		ElseIf stdErr > 0 Then
			Select Case side
				Case 1
					ReversedProportionEquivalenceStatistic = (proportion - p0 + margin) / stdErr
				Case Else
					ReversedProportionEquivalenceStatistic = (proportion - p0 - margin) / stdErr
			End Select
		Else
			ReversedProportionEquivalenceStatistic = -1.7E+308
		End If
	End Function

	''' <summary>
	''' Two-sample proportion z statistic, p1 minus p2. varianceType 0 selects the pooled standard
	''' error and any other value the unpooled one. correctionType 1 gives the plain difference; any
	''' other value applies a continuity correction whose sign depends on direction. Only the local
	''' counts are adjusted, so the ByRef arguments are not changed.
	''' </summary>
	Function ComputeZScore(ByRef varianceType As Integer, ByRef correctionType As Integer, ByRef zeroMethod As Integer, ByRef zeroValue As Double, ByRef n1 As Integer, ByRef n2 As Integer, ByRef group1() As Double, ByRef group2() As Double, ByRef direction As Integer) As Object
		Dim i As Integer
		Dim correction As Double
		Dim success1, failure1, success2, failure2, total1, total2, total, successes, failures, pooled, pooledSE, p1, p2, unpooledSE As Double

		success1 = 0
		failure1 = 0
		' Both groups are read from index 1, and a value of exactly 0 counts as a failure.
		For i = 1 To n1
			If group1(i) = 0 Then
				failure1 = failure1 + 1
			Else
				success1 = success1 + 1
			End If
		Next i
		success2 = 0
		failure2 = 0
		For i = 1 To n2
			If group2(i) = 0 Then
				failure2 = failure2 + 1
			Else
				success2 = success2 + 1
			End If
		Next i

		' zeroMethod 1 replaces only the zero counts with zeroValue, while 2 adds zeroValue to all
		' four counts; any other value leaves the counts as counted. Example: with zeroValue 0.5
		' and group 1 at 4 successes and 0 failures, method 1 gives total1 = 4.5, while method 2
		' gives 4.5 successes, 0.5 failures and total1 = 5.
		Select Case zeroMethod
			Case 1
				If success1 = 0 Then
					success1 = zeroValue
				End If
				If failure1 = 0 Then
					failure1 = zeroValue
				End If
				If success2 = 0 Then
					success2 = zeroValue
				End If
				If failure2 = 0 Then
					failure2 = zeroValue
				End If
			Case 2
				success1 = success1 + zeroValue
				failure1 = failure1 + zeroValue
				success2 = success2 + zeroValue
				failure2 = failure2 + zeroValue
		End Select

		total1 = success1 + failure1
		total2 = success2 + failure2
		total = total1 + total2
		successes = success1 + success2
		failures = failure1 + failure2

		' These divisions run before the size guard below. With an empty group, Double division
		' gives Infinity or NaN rather than raising, and the guard or the failing SE > 0 test then
		' returns the sentinel.
		pooled = (success1 + success2) / (total1 + total2)
		pooledSE = Math.Sqrt(pooled * (1 - pooled) / total1 + pooled * (1 - pooled) / total2)
		p1 = success1 / total1
		p2 = success2 / total2
		unpooledSE = Math.Sqrt(p1 * (1 - p1) / total1 + p2 * (1 - p2) / total2)

		' Continuity correction of half the sum of the reciprocal group sizes. Example: totals of
		' 4 and 4 give 0.5 * (0.25 + 0.25) = 0.25.
		correction = 0.5 * (1 / total1 + 1 / total2)

		If correctionType = 1 Then
			If varianceType = 0 Then
				' Both groups need at least one observation and the combined size must be at least
				' 3. Because zero adjustment can make totals fractional, a group of 0.5 fails this
				' check.
				If (total1 + total2) < 3 Or total1 < 1 Or total2 < 1 Then
					ComputeZScore = -1.7E+308
				ElseIf pooledSE > 0 Then
					ComputeZScore = (p1 - p2) / pooledSE
				Else
					ComputeZScore = -1.7E+308
				End If
			Else
				If (total1 + total2) < 3 Or total1 < 1 Or total2 < 1 Then
					ComputeZScore = -1.7E+308
				ElseIf unpooledSE > 0 Then
					ComputeZScore = (p1 - p2) / unpooledSE
				Else
					ComputeZScore = -1.7E+308
				End If
			End If
		Else
			If varianceType = 0 Then
				If (total1 + total2) < 3 Or total1 < 1 Or total2 < 1 Then
					ComputeZScore = -1.7E+308
				ElseIf pooledSE > 0 Then
					' direction 1 always adds the correction and direction 2 always subtracts it;
					' any other value moves the difference toward zero. Example: 3 of 4 against 1
					' of 4 gives p1 − p2 = 0.5, pooled 0.5 and pooledSE = Sqrt(0.125) ≈ 0.354, so
					' 0.25 / 0.354 ≈ 0.707 instead of the uncorrected 1.414.
					Select Case direction
						Case 1
							ComputeZScore = (p1 - p2 + correction) / pooledSE
						Case 2
							ComputeZScore = (p1 - p2 - correction) / pooledSE
						Case Else
							If (p1 - p2) < 0 Then
								ComputeZScore = (p1 - p2 + correction) / pooledSE
							Else
								ComputeZScore = (p1 - p2 - correction) / pooledSE
							End If
					End Select
				Else
					ComputeZScore = -1.7E+308
				End If
			Else
				If (total1 + total2) < 3 Or total1 < 1 Or total2 < 1 Then
					ComputeZScore = -1.7E+308
				ElseIf unpooledSE > 0 Then
					Select Case direction
						Case 1
							ComputeZScore = (p1 - p2 + correction) / unpooledSE
						Case 2
							ComputeZScore = (p1 - p2 - correction) / unpooledSE
						Case Else
							If (p1 - p2) < 0 Then
								ComputeZScore = (p1 - p2 + correction) / unpooledSE
							Else
								ComputeZScore = (p1 - p2 - correction) / unpooledSE
							End If
					End Select
				Else
					ComputeZScore = -1.7E+308
				End If
			End If
		End If
	End Function

	''' <summary>
	''' Same counting, zero adjustment, variance choice and guards as ComputeZScore, with an added
	''' margin shift: side 1 subtracts the margin and any other side adds it. Only the local counts
	''' are adjusted, so the ByRef arguments stay unchanged.
	''' </summary>
	Function ComputeAdjustedZ(ByRef varianceType As Integer, ByRef correctionType As Integer, ByRef zeroMethod As Integer, ByRef zeroValue As Double, ByRef n1 As Integer, ByRef n2 As Integer, ByRef group1() As Double, ByRef group2() As Double, ByRef direction As Integer, ByRef side As Integer, ByRef margin As Double) As Object
		Dim i As Integer
		Dim correction As Double
		Dim success1, failure1, success2, failure2, total1, total2, total, successes, failures, pooled, pooledSE, p1, p2, unpooledSE As Double

		success1 = 0
		failure1 = 0
		For i = 1 To n1
			If group1(i) = 0 Then
				failure1 = failure1 + 1
			Else
				success1 = success1 + 1
			End If
		Next i
		success2 = 0
		failure2 = 0
		For i = 1 To n2
			If group2(i) = 0 Then
				failure2 = failure2 + 1
			Else
				success2 = success2 + 1
			End If
		Next i

		Select Case zeroMethod
			Case 1
				If success1 = 0 Then
					success1 = zeroValue
				End If
				If failure1 = 0 Then
					failure1 = zeroValue
				End If
				If success2 = 0 Then
					success2 = zeroValue
				End If
				If failure2 = 0 Then
					failure2 = zeroValue
				End If
			Case 2
				success1 = success1 + zeroValue
				failure1 = failure1 + zeroValue
				success2 = success2 + zeroValue
				failure2 = failure2 + zeroValue
		End Select

		total1 = success1 + failure1
		total2 = success2 + failure2
		total = total1 + total2
		successes = success1 + success2
		failures = failure1 + failure2

		pooled = (success1 + success2) / (total1 + total2)
		pooledSE = Math.Sqrt(pooled * (1 - pooled) / total1 + pooled * (1 - pooled) / total2)
		p1 = success1 / total1
		p2 = success2 / total2
		unpooledSE = Math.Sqrt(p1 * (1 - p1) / total1 + p2 * (1 - p2) / total2)

		correction = 0.5 * (1 / total1 + 1 / total2)

		' With correctionType 1, only the margin is applied and direction is ignored.
		If correctionType = 1 Then
			If varianceType = 0 Then
				If (total1 + total2) < 3 Or total1 < 1 Or total2 < 1 Then
					ComputeAdjustedZ = -1.7E+308
				ElseIf pooledSE > 0 Then
					Select Case side
						Case 1
							ComputeAdjustedZ = (p1 - p2 - margin) / pooledSE
						Case Else
							ComputeAdjustedZ = (p1 - p2 + margin) / pooledSE
					End Select
				Else
					ComputeAdjustedZ = -1.7E+308
				End If
			Else
				If (total1 + total2) < 3 Or total1 < 1 Or total2 < 1 Then
					ComputeAdjustedZ = -1.7E+308
				ElseIf unpooledSE > 0 Then
					Select Case side
						Case 1
							ComputeAdjustedZ = (p1 - p2 - margin) / unpooledSE
						Case Else
							ComputeAdjustedZ = (p1 - p2 + margin) / unpooledSE
					End Select
				Else
					ComputeAdjustedZ = -1.7E+308
				End If
			End If
		Else
			If varianceType = 0 Then
				If (total1 + total2) < 3 Or total1 < 1 Or total2 < 1 Then
					ComputeAdjustedZ = -1.7E+308
				ElseIf pooledSE > 0 Then
					' Here the correction and the margin add together: direction fixes the
					' correction's sign and side fixes the margin's sign. Example: p1 − p2 = 0.5,
					' correction 0.25, margin 0.1, pooledSE 0.354, direction 2 and side 1 give
					' (0.5 − 0.25 − 0.1) / 0.354 ≈ 0.424.
					Select Case direction
						Case 1
							Select Case side
								Case 1
									ComputeAdjustedZ = (p1 - p2 + correction - margin) / pooledSE
								Case Else
									ComputeAdjustedZ = (p1 - p2 + correction + margin) / pooledSE
							End Select
						Case 2
							Select Case side
								Case 1
									ComputeAdjustedZ = (p1 - p2 - correction - margin) / pooledSE
								Case Else
									ComputeAdjustedZ = (p1 - p2 - correction + margin) / pooledSE
							End Select
						Case Else
							' With no fixed direction, the correction's sign comes from the sign
							' of p1 − p2 before the margin is applied, so the margin cannot flip
							' which way the correction goes.
							If (p1 - p2) < 0 Then
								ComputeAdjustedZ = (p1 - p2 + correction + If(side = 1, -margin, margin)) / pooledSE
							Else
								ComputeAdjustedZ = (p1 - p2 - correction + If(side = 1, -margin, margin)) / pooledSE
							End If
					End Select
				Else
					ComputeAdjustedZ = -1.7E+308
				End If
			Else
				If (total1 + total2) < 3 Or total1 < 1 Or total2 < 1 Then
					ComputeAdjustedZ = -1.7E+308
				ElseIf unpooledSE > 0 Then
					' Same branches as the pooled case above, divided by the unpooled standard
					' error.
					Select Case direction
						Case 1
							Select Case side
								Case 1
									ComputeAdjustedZ = (p1 - p2 + correction - margin) / unpooledSE
								Case Else
									ComputeAdjustedZ = (p1 - p2 + correction + margin) / unpooledSE
							End Select
						Case 2
							Select Case side
								Case 1
									ComputeAdjustedZ = (p1 - p2 - correction - margin) / unpooledSE
								Case Else
									ComputeAdjustedZ = (p1 - p2 - correction + margin) / unpooledSE
							End Select
						Case Else
							If (p1 - p2) < 0 Then
								ComputeAdjustedZ = (p1 - p2 + correction + If(side = 1, -margin, margin)) / unpooledSE
							Else
								ComputeAdjustedZ = (p1 - p2 - correction + If(side = 1, -margin, margin)) / unpooledSE
							End If
					End Select
				Else
					ComputeAdjustedZ = -1.7E+308
				End If
			End If
		End If
	End Function
End Module
End Namespace
