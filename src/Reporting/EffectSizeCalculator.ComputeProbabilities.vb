' Turns a cutoff value into a set of classification rates on a row record, either from two normal
' models or from weighted counts of rows. ComputeProbabilities and ComputeWeightedProbabilities
' get two tail probabilities from the normal CDF. AccumulateGroupWeights and its weighted twin
' instead sort rows into four weight sums, then hand the record to DeriveStatistics or
' ComputeRates. Each path fills the same derived fields: complements, products with Lower, a ratio
' guarded by a -1.7E+308 sentinel, and several a·p/(a·p + b·(1−p)) ratios. ResolveTieBreak
' compares two such ratios and passes that sentinel through.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module EffectSizeCalculator

	''' <summary>
	''' Reads Spread and Lower from MLRow without writing them, so the caller must set both first;
	''' DeriveStatistics is one method here that writes Spread. MLRow is ByRef, so every write
	''' reaches the caller even when the type is a structure.
	''' </summary>
	Public Sub ComputeProbabilities(ByRef DependentValue As Double, ByRef NumberOfClasses As Integer, ByRef PValue0 As Double, ByRef PValue1 As Double, ByRef PValue2 As Double, ByRef PValue3 As Double, ByRef MLRow As TslsDefinitions.ContingencyTable)
		Dim Sum As Double

		' With NumberOfClasses = 1, CeilingValue is the lower tail below the PValue0 model and
		' Counter the upper tail above the PValue1 model; any other value swaps the tails. PValue2
		' and PValue3 act as the divisors of the z-scores.
		If (NumberOfClasses = 1) Then
			If ((PValue3 > 0) And (PValue2 > 0)) Then
				Dim c1 As Double = (DependentValue - PValue1) / PValue3
				Dim c2 As Double = (DependentValue - PValue0) / PValue2
				MLRow.CeilingValue = DistributionFunctions.NormalCdf(c2)
				MLRow.Counter = 1 - DistributionFunctions.NormalCdf(c1)
			Else
				' A non-positive divisor would make the z-score undefined, so both rates drop to
				' zero instead.
				MLRow.CeilingValue = 0
				MLRow.Counter = 0
			End If

		Else

			If ((PValue3 > 0) And (PValue2 > 0)) Then
				Dim c1 As Double = (DependentValue - PValue1) / PValue3
				Dim c2 As Double = (DependentValue - PValue0) / PValue2
				MLRow.CeilingValue = 1 - DistributionFunctions.NormalCdf(c2)
				MLRow.Counter = DistributionFunctions.NormalCdf(c1)
			Else
				MLRow.CeilingValue = 0
				MLRow.Counter = 0
			End If

		End If

		' The copies, complements and Lower-weighted products are recomputed on every call, so
		' they always match the new Counter and CeilingValue.
		MLRow.Tail = MLRow.Counter
		MLRow.Step = MLRow.CeilingValue
		MLRow.Remainder = 1 - MLRow.Tail
		MLRow.Margin = 1 - MLRow.Step
		MLRow.Sigma = MLRow.Tail * MLRow.Lower
		MLRow.Pivot = MLRow.Step * (1 - MLRow.Lower)
		MLRow.Ratio4 = MLRow.Margin * (1 - MLRow.Lower)
		MLRow.Coverage = MLRow.Remainder * MLRow.Lower

		' At CeilingValue = 1 the divisor is zero, so -1.7E+308 marks "no value"; ResolveTieBreak
		' looks for this sentinel. Example: Counter 0.8 and CeilingValue 0.9 give 0.8/0.1 = 8.
		If (MLRow.CeilingValue < 1) Then
			MLRow.Kurtosis = MLRow.Counter / (1 - MLRow.CeilingValue)
		Else
			MLRow.Kurtosis = -1.7E+308
		End If
		' Weighs Counter by Spread against (1 − CeilingValue) by (1 − Spread). Example: Counter
		' 0.8, CeilingValue 0.9, Spread 0.5 give Sum 0.4 + 0.05 = 0.45 and FloorValue ≈ 0.889; an
		' empty Sum yields 0.
		Sum = MLRow.Counter * MLRow.Spread + (1 - MLRow.CeilingValue) * (1 - MLRow.Spread)
		If (Sum > 0) Then
			MLRow.FloorValue = MLRow.Counter * MLRow.Spread / Sum
		Else
			MLRow.FloorValue = 0
		End If
		' Mirror ratio on the other side; when Sum is not positive it defaults to 1, not 0.
		Sum = MLRow.CeilingValue * (1 - MLRow.Spread) + (1 - MLRow.Counter) * MLRow.Spread
		If (Sum > 0) Then
			MLRow.Variance = MLRow.CeilingValue * (1 - MLRow.Spread) / Sum
		Else
			MLRow.Variance = 1
		End If
		' The same two ratios again, now weighted by Lower instead of Spread.
		Sum = MLRow.Counter * MLRow.Lower + (1 - MLRow.CeilingValue) * (1 - MLRow.Lower)
		If (Sum > 0) Then
			MLRow.MinEstimate = MLRow.Counter * MLRow.Lower / Sum
		Else
			MLRow.MinEstimate = 0
		End If
		Sum = MLRow.CeilingValue * (1 - MLRow.Lower) + (1 - MLRow.Counter) * MLRow.Lower
		If (Sum > 0) Then
			MLRow.Mean5 = MLRow.CeilingValue * (1 - MLRow.Lower) / Sum
		Else
			MLRow.Mean5 = 1
		End If

	End Sub

	''' <summary>
	''' Same steps as ComputeProbabilities on a MatchState record. It writes Ratio5 where the other
	''' writes Ratio4, and its last two ratios use Ceiling in place of Lower.
	''' </summary>
	Public Sub ComputeWeightedProbabilities(ByRef DependentValue As Double, ByRef NumberOfClasses As Integer, ByRef PValue0 As Double, ByRef PValue1 As Double, ByRef PValue2 As Double, ByRef PValue3 As Double, ByRef MLRow As TslsDefinitions.MatchState)
		Dim Sum As Double

		If (NumberOfClasses = 1) Then
			If ((PValue3 > 0) And (PValue2 > 0)) Then
				Dim c1 As Double = (DependentValue - PValue1) / PValue3
				Dim c2 As Double = (DependentValue - PValue0) / PValue2
				MLRow.CeilingValue = DistributionFunctions.NormalCdf(c2)
				MLRow.Counter = 1 - DistributionFunctions.NormalCdf(c1)
			Else
				MLRow.CeilingValue = 0
				MLRow.Counter = 0
			End If

		Else

			If ((PValue3 > 0) And (PValue2 > 0)) Then
				Dim c1 As Double = (DependentValue - PValue1) / PValue3
				Dim c2 As Double = (DependentValue - PValue0) / PValue2
				MLRow.CeilingValue = 1 - DistributionFunctions.NormalCdf(c2)
				MLRow.Counter = DistributionFunctions.NormalCdf(c1)
			Else
				MLRow.CeilingValue = 0
				MLRow.Counter = 0
			End If

		End If

		MLRow.Tail = MLRow.Counter
		MLRow.Step = MLRow.CeilingValue
		MLRow.Remainder = 1 - MLRow.Tail
		MLRow.Margin = 1 - MLRow.Step
		MLRow.Sigma = MLRow.Tail * MLRow.Lower
		MLRow.Pivot = MLRow.Step * (1 - MLRow.Lower)
		MLRow.Ratio5 = MLRow.Margin * (1 - MLRow.Lower)
		MLRow.Coverage = MLRow.Remainder * MLRow.Lower

		If (MLRow.CeilingValue < 1) Then
			MLRow.Kurtosis = MLRow.Counter / (1 - MLRow.CeilingValue)
		Else
			MLRow.Kurtosis = -1.7E+308
		End If
		Sum = MLRow.Counter * MLRow.Spread + (1 - MLRow.CeilingValue) * (1 - MLRow.Spread)
		If (Sum > 0) Then
			MLRow.FloorValue = MLRow.Counter * MLRow.Spread / Sum
		Else
			MLRow.FloorValue = 0
		End If
		Sum = MLRow.CeilingValue * (1 - MLRow.Spread) + (1 - MLRow.Counter) * MLRow.Spread
		If (Sum > 0) Then
			MLRow.Variance = MLRow.CeilingValue * (1 - MLRow.Spread) / Sum
		Else
			MLRow.Variance = 1
		End If
		' Ceiling, not Lower, weights MinEstimate and Mean6 here, while Sigma, Pivot, Ratio5 and
		' Coverage above still use Lower.
		Sum = MLRow.Counter * MLRow.Ceiling + (1 - MLRow.CeilingValue) * (1 - MLRow.Ceiling)
		If (Sum > 0) Then
			MLRow.MinEstimate = MLRow.Counter * MLRow.Ceiling / Sum
		Else
			MLRow.MinEstimate = 0
		End If
		Sum = MLRow.CeilingValue * (1 - MLRow.Ceiling) + (1 - MLRow.Counter) * MLRow.Ceiling
		If (Sum > 0) Then
			MLRow.Mean6 = MLRow.CeilingValue * (1 - MLRow.Ceiling) / Sum
		Else
			MLRow.Mean6 = 1
		End If

	End Sub

	''' <summary>
	''' Zeroes the four weight sums and splits rows by group and by side of DependentValue. Estimate
	''' and ScaleFactor hold rows with DidClass1 = 1; Offset and Skewness hold the rest.
	''' DeriveStatistics then turns the sums into rates.
	''' </summary>
	Public Sub AccumulateGroupWeights(ByRef DependentValue As Double, ByRef NumberOfClasses As Integer, ByRef NumRows As Integer, ByRef DidClass1() As Double, ByRef PValues() As Double, ByRef Weights() As Double, ByRef MLRow As TslsDefinitions.ContingencyTable)

		Dim I1 As Integer

		MLRow.Estimate = 0
		MLRow.Offset = 0
		MLRow.ScaleFactor = 0
		MLRow.Skewness = 0
		' The loop runs from 1, so index 0 of each array is never read. With NumberOfClasses = 1 a
		' row lands in Estimate or Offset when DependentValue <= its PValue; otherwise the test is
		' >=. Either way, a tie counts toward Estimate or Offset.
		If (NumberOfClasses = 1) Then
			For I1 = 1 To NumRows
				If (DidClass1(I1) = 1) Then
					If (DependentValue <= PValues(I1)) Then
						MLRow.Estimate = MLRow.Estimate + Weights(I1)
					Else
						MLRow.ScaleFactor = MLRow.ScaleFactor + Weights(I1)
					End If
				Else
					If (DependentValue <= PValues(I1)) Then
						MLRow.Offset = MLRow.Offset + Weights(I1)
					Else
						MLRow.Skewness = MLRow.Skewness + Weights(I1)
					End If
				End If
			Next
		Else
			For I1 = 1 To NumRows
				If (DidClass1(I1) = 1) Then
					If (DependentValue >= PValues(I1)) Then
						MLRow.Estimate = MLRow.Estimate + Weights(I1)
					Else
						MLRow.ScaleFactor = MLRow.ScaleFactor + Weights(I1)
					End If
				Else
					If (DependentValue >= PValues(I1)) Then
						MLRow.Offset = MLRow.Offset + Weights(I1)
					Else
						MLRow.Skewness = MLRow.Skewness + Weights(I1)
					End If
				End If
			Next
		End If
		' Must follow the accumulation, since DeriveStatistics reads only the four sums and the
		' Lower/Upper fields.
		DeriveStatistics(MLRow)
	End Sub

	''' <summary>
	''' Same partition into the four sums on a MatchState record, which is then passed to
	''' ComputeRates.
	''' </summary>
	Public Sub AccumulateWeightedGroupWeights(ByRef DependentValue As Double, ByRef NumberOfClasses As Integer, ByRef NumRows As Integer, ByRef DidClass1() As Double, ByRef PValues() As Double, ByRef Weights() As Double, ByRef MLRow As TslsDefinitions.MatchState)

		Dim I1 As Integer

		MLRow.Estimate = 0
		MLRow.Offset = 0
		MLRow.ScaleFactor = 0
		MLRow.Skewness = 0
		If (NumberOfClasses = 1) Then
			For I1 = 1 To NumRows
				If (DidClass1(I1) = 1) Then
					If (DependentValue <= PValues(I1)) Then
						MLRow.Estimate = MLRow.Estimate + Weights(I1)
					Else
						MLRow.ScaleFactor = MLRow.ScaleFactor + Weights(I1)
					End If
				Else
					If (DependentValue <= PValues(I1)) Then
						MLRow.Offset = MLRow.Offset + Weights(I1)
					Else
						MLRow.Skewness = MLRow.Skewness + Weights(I1)
					End If
				End If
			Next
		Else
			For I1 = 1 To NumRows
				If (DidClass1(I1) = 1) Then
					If (DependentValue >= PValues(I1)) Then
						MLRow.Estimate = MLRow.Estimate + Weights(I1)
					Else
						MLRow.ScaleFactor = MLRow.ScaleFactor + Weights(I1)
					End If
				Else
					If (DependentValue >= PValues(I1)) Then
						MLRow.Offset = MLRow.Offset + Weights(I1)
					Else
						MLRow.Skewness = MLRow.Skewness + Weights(I1)
					End If
				End If
			Next
		End If
		ComputeRates(MLRow)
	End Sub

	''' <summary>
	''' Returns 0.5 when the two values are equal. Otherwise it returns 1 or 0 depending on which is
	''' larger, so it acts as a per-pair score.
	''' </summary>
	Public Function ResolveTieBreak(ByRef NumberOfClasses As Integer, ByRef ML1 As Double, ByRef ML2 As Double) As Double
		If (Not (ML1 = -1.7E+308) And Not (ML2 = -1.7E+308)) Then
			If (ML1 = ML2) Then
				ResolveTieBreak = 0.5
			ElseIf (ML1 > ML2) Then
				' Here the direction flips on NumberOfClasses = 0, while the other methods test
				' for 1. Example: ML1 > ML2 gives 1 when NumberOfClasses is 0, and 0 for any other
				' value.
				If (NumberOfClasses = 0) Then
					ResolveTieBreak = 1
				Else
					ResolveTieBreak = 0
				End If
			Else
				If (NumberOfClasses = 0) Then
					ResolveTieBreak = 0
				Else
					ResolveTieBreak = 1
				End If
			End If
		Else
			' If either input holds the -1.7E+308 sentinel, the result carries that sentinel
			' instead of a score.
			ResolveTieBreak = -1.7E+308
		End If
	End Function

	''' <summary>
	''' Turns the four weight sums into rates. CeilingValue and Weight are shares of the non-class-1
	''' total, and Counter and Center are shares of the class-1 total. Example: Estimate 30,
	''' ScaleFactor 10, Offset 5, Skewness 55 give Counter 0.75 and CeilingValue ≈ 0.917.
	''' </summary>
	Public Sub DeriveStatistics(ByRef MLRow As TslsDefinitions.ContingencyTable)
		Dim Sum As Double
		Dim Sum1 As Double
		Dim SumWeights As Double

		SumWeights = MLRow.Offset + MLRow.Skewness
		Sum1 = MLRow.Estimate + MLRow.ScaleFactor
		' An empty group yields zero rates rather than a division by zero.
		If (SumWeights > 0) Then
			MLRow.CeilingValue = MLRow.Skewness / SumWeights
			MLRow.Weight = MLRow.Offset / SumWeights
		Else
			MLRow.CeilingValue = 0
			MLRow.Weight = 0
		End If
		If (Sum1 > 0) Then
			MLRow.Counter = MLRow.Estimate / Sum1
			MLRow.Center = MLRow.ScaleFactor / Sum1
		Else
			MLRow.Counter = 0
			MLRow.Center = 0
		End If
		MLRow.Tail = MLRow.Counter
		MLRow.Remainder = 1 - MLRow.Tail
		MLRow.Step = MLRow.CeilingValue
		MLRow.Margin = 1 - MLRow.Step
		MLRow.Sigma = MLRow.Tail * MLRow.Lower
		MLRow.Pivot = MLRow.Step * (1 - MLRow.Lower)
		MLRow.Ratio4 = MLRow.Margin * (1 - MLRow.Lower)
		MLRow.Coverage = MLRow.Remainder * MLRow.Lower
		If (MLRow.CeilingValue < 1) Then
			MLRow.Kurtosis = MLRow.Counter / (1 - MLRow.CeilingValue)
		Else
			MLRow.Kurtosis = -1.7E+308
		End If
		' Splits by side instead of by group. With the numbers above, FloorValue = 30/35 ≈ 0.857
		' and Variance = 55/65 ≈ 0.846; an empty side gives 0 and 1 respectively.
		If (MLRow.Estimate + MLRow.Offset > 0) Then
			MLRow.FloorValue = MLRow.Estimate / (MLRow.Estimate + MLRow.Offset)
		Else
			MLRow.FloorValue = 0
		End If
		If (MLRow.ScaleFactor + MLRow.Skewness > 0) Then
			MLRow.Variance = MLRow.Skewness / (MLRow.ScaleFactor + MLRow.Skewness)
		Else
			MLRow.Variance = 1
		End If
		' Spread is the class-1 share of all weight, 40/100 = 0.4 above; it is the Spread that
		' ComputeProbabilities later reads.
		If (MLRow.Estimate + MLRow.ScaleFactor + MLRow.Offset + MLRow.Skewness > 0) Then
			MLRow.Spread = (MLRow.Estimate + MLRow.ScaleFactor) / (MLRow.Estimate + MLRow.ScaleFactor + MLRow.Offset + MLRow.Skewness)
		Else
			MLRow.Spread = 0
		End If
		' The Lower-based ratios are paired with Upper-based ones (MaxEstimate, Total) that use
		' the same formulas and the same 0 and 1 fallbacks.
		Sum = MLRow.Counter * MLRow.Lower + (1 - MLRow.CeilingValue) * (1 - MLRow.Lower)
		If (Sum > 0) Then
			MLRow.MinEstimate = MLRow.Counter * MLRow.Lower / Sum
		Else
			MLRow.MinEstimate = 0
		End If
		Sum = MLRow.Counter * MLRow.Upper + (1 - MLRow.CeilingValue) * (1 - MLRow.Upper)
		If (Sum > 0) Then
			MLRow.MaxEstimate = MLRow.Counter * MLRow.Upper / Sum
		Else
			MLRow.MaxEstimate = 0
		End If
		Sum = MLRow.CeilingValue * (1 - MLRow.Lower) + (1 - MLRow.Counter) * MLRow.Lower
		If (Sum > 0) Then
			MLRow.Mean5 = MLRow.CeilingValue * (1 - MLRow.Lower) / Sum
		Else
			MLRow.Mean5 = 1
		End If
		Sum = MLRow.CeilingValue * (1 - MLRow.Upper) + (1 - MLRow.Counter) * MLRow.Upper
		If (Sum > 0) Then
			MLRow.Total = MLRow.CeilingValue * (1 - MLRow.Upper) / Sum
		Else
			MLRow.Total = 1
		End If

	End Sub

End Module
End Namespace
