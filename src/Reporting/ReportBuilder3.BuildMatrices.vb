' Turns a table of group counts into per-group proportions and pairwise comparison matrices, all
' written into a ResultHolder.Outcome passed by reference. BuildMatrices first sizes every result
' array to TableCount+1, so groups use indices 1 through TableCount. It then reads counts and
' labels from Data and the Cells grid according to DataFormat. Finally it fills each ordered pair
' of distinct groups with a difference test and interval, an arcsine-scale test and, when display
' flags ask for them, bracket limits and an odds-ratio block built with ComputeOddsRatio.
' Throughout, -1.7E+308 marks a group or cell that has no value.
Namespace Reporting
Friend NotInheritable Partial Class ReportBuilder3


	''' <summary>
	''' DataFormat is read from TemporaryResults and is not set here. DisplayFlags needs an upper
	''' bound of at least 7 because elements 5 and 7 are read, and CountMode is only read.
	''' </summary>
	Private Sub BuildMatrices(ByVal GroupCount As Integer, ByVal Confidence As Double, ByVal DisplayFlags() As Integer, ByVal Data(,) As Double, ByRef CountMode As Integer, ByRef TemporaryResults As ResultHolder.Outcome)

		Dim x As Integer
		Dim II As Integer
		Dim II1 As Integer
		Dim JJ As Integer
		Dim KK As Integer
		Dim Weights() As Integer
		Dim CriticalValue As Double
		Dim HalfCritical As Double
		Dim Multiplier As Double
		Dim Diff As Double
		Dim N1 As Double
		Dim N2 As Double
		Dim P1 As Double
		Dim P2 As Double
		Dim StdErr As Double
		Dim X1 As Double
		Dim X2 As Double
		Dim N3 As Double
		Dim N4 As Double
		Dim P3 As Double
		Dim P4 As Double
		Dim X3 As Double
		Dim X4 As Double
		Dim Diff2 As Double
		Dim StdErr2 As Double
		Dim N5 As Double
		Dim N6 As Double
		Dim X5 As Double
		Dim X6 As Double
		Dim HarmonicN As Double
		Dim HalfVariance As Double

		TemporaryResults.TableCount = GroupCount
		TemporaryResults.ConfidenceLevel = Confidence

		' This is half the square of the value computed again below as CriticalValue; only
		' ResolveBoundaryCase uses it.
		HalfCritical = DistributionFunctions.RegressionTableProbability(1.0 - TemporaryResults.ConfidenceLevel, TemporaryResults.TableCount, 10000.0) ^ 2.0 / 2.0

		' Index 0 stays zero, and groups 1..TableCount each get 10000, the same figure every
		' DistributionFunctions call here passes last.
		ReDim Weights(TemporaryResults.TableCount)

		For x = 1 To TemporaryResults.TableCount
			Weights(x) = 10000
		Next x

		Call StatTestReporter.InitializeCoefficients(3, TemporaryResults.TableCount, 1.0 - TemporaryResults.ConfidenceLevel, Weights, Multiplier)

		' Only the square of the Multiplier returned by reference is used, in ResolveBoundaryCase.
		Multiplier *= Multiplier

		' Tolerance is the numerator of both arcsine standard-error formulas in the pair loop.
		TemporaryResults.Tolerance = 820.7015875029376

		' Any numeric cell that no loop below writes keeps the zero that ReDim gives it.
		ReDim TemporaryResults.VarianceValues(TemporaryResults.TableCount)
		ReDim TemporaryResults.LowerValues(TemporaryResults.TableCount)
		ReDim TemporaryResults.UpperValues(TemporaryResults.TableCount)
		ReDim TemporaryResults.MeanValues(TemporaryResults.TableCount)
		ReDim TemporaryResults.Sizes(TemporaryResults.TableCount)

		ReDim TemporaryResults.OddsRatios(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.Differences(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.ArcsineDifferences(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.ArcsineStdErrors(TemporaryResults.TableCount, TemporaryResults.TableCount)

		ReDim TemporaryResults.ArcsineZ(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.DifferenceZ(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.BracketZ(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.RatioStatistics(TemporaryResults.TableCount, TemporaryResults.TableCount)

		ReDim TemporaryResults.ReservedValues1(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.ArcsineCritical(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.ArcsinePValues(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.DifferencePValues(TemporaryResults.TableCount, TemporaryResults.TableCount)

		ReDim TemporaryResults.BracketPValues(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.RatioPValues(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.ReservedValues2(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.DifferenceLower(TemporaryResults.TableCount, TemporaryResults.TableCount)

		ReDim TemporaryResults.DifferenceUpper(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.BracketLower(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.BracketUpper(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.RatioLower(TemporaryResults.TableCount, TemporaryResults.TableCount)

		ReDim TemporaryResults.RatioUpper(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.ReservedValues3(TemporaryResults.TableCount, TemporaryResults.TableCount)
		ReDim TemporaryResults.ReservedValues4(TemporaryResults.TableCount, TemporaryResults.TableCount)

		ReDim TemporaryResults.RowLabels(TemporaryResults.TableCount)

		ReDim TemporaryResults.ColumnLabels(2)

		' Only formats 1 and 2 fill the per-group arrays; for any other value they stay zero and
		' the pair loop runs on those zeros.
		Select Case TemporaryResults.DataFormat
			Case 2
				' Here groups are rows: each outcome label joins the two header cells with the
				' separator string when the first is non-empty, and row labels come from column 0
				' below the header rows.
				For x = 1 To 2
					If Me.Cells(0, x) > "" Then
						TemporaryResults.ColumnLabels(x) = Me.Cells(0, x) & StringTable.ReadString(50523) & Me.Cells(1, x)
					Else
						TemporaryResults.ColumnLabels(x) = Me.Cells(1, x)
					End If
				Next x
				' Data(0, i) is the group total and Data(2, i) a count. CountMode 1 takes it as
				' successes, 0 takes total minus it, and any other mode leaves successes at zero.
				' Example: total 40, count 10, mode 0 gives 30 successes, proportion 0.75,
				' complement 0.25.
				For II = 1 To TemporaryResults.TableCount
					TemporaryResults.UpperValues(II) = Data(0, II)
					TemporaryResults.RowLabels(II) = Me.Cells(II + 1, 0)
					If TemporaryResults.UpperValues(II) > 0 Then
						Select Case CountMode
							Case 1
								TemporaryResults.MeanValues(II) = Data(2, II)
							Case 0
								TemporaryResults.MeanValues(II) = TemporaryResults.UpperValues(II) - Data(2, II)
						End Select
						TemporaryResults.VarianceValues(II) = TemporaryResults.MeanValues(II) / TemporaryResults.UpperValues(II)
						TemporaryResults.LowerValues(II) = 1.0 - (TemporaryResults.VarianceValues(II))
						TemporaryResults.Sizes(II) = SpecialFunctions.ArcsineTransform(TemporaryResults.MeanValues(II), TemporaryResults.UpperValues(II))
					Else
						' A group with no total gets the sentinel here, which keeps it out of
						' every pair comparison.
						TemporaryResults.VarianceValues(II) = -1.7E+308
						TemporaryResults.LowerValues(II) = -1.7E+308
						TemporaryResults.Sizes(II) = -1.7E+308
					End If
				Next II
				TemporaryResults.RowLabels(0) = Me.CaptionSuffix
				TemporaryResults.ColumnLabels(0) = Me.Heading
			' Groups are columns here, so row labels come from the header cells and the two
			' outcome labels come from column 0.
			Case 1
				For x = 1 To 2
					TemporaryResults.ColumnLabels(x) = Me.Cells(x + 1, 0)
				Next x
				For II1 = 1 To TemporaryResults.TableCount
					TemporaryResults.UpperValues(II1) = Data(0, II1)
					If Me.Cells(0, II1) > "" Then
						TemporaryResults.RowLabels(II1) = Me.Cells(0, II1) & StringTable.ReadString(50523) & Me.Cells(1, II1)
					Else
						TemporaryResults.RowLabels(II1) = Me.Cells(1, II1)
					End If
					' Unlike format 2, a group needs a total above 1, so a single-observation
					' group is also marked absent.
					If TemporaryResults.UpperValues(II1) > 1.0 Then
						Select Case CountMode
							Case 1
								TemporaryResults.MeanValues(II1) = Data(2, II1)
							Case 0
								TemporaryResults.MeanValues(II1) = TemporaryResults.UpperValues(II1) - Data(2, II1)
						End Select
						TemporaryResults.VarianceValues(II1) = TemporaryResults.MeanValues(II1) / TemporaryResults.UpperValues(II1)
						TemporaryResults.LowerValues(II1) = 1.0 - (TemporaryResults.VarianceValues(II1))
						TemporaryResults.Sizes(II1) = SpecialFunctions.ArcsineTransform(TemporaryResults.MeanValues(II1), TemporaryResults.UpperValues(II1))
					Else
						TemporaryResults.VarianceValues(II1) = -1.7E+308
						TemporaryResults.LowerValues(II1) = -1.7E+308
						TemporaryResults.Sizes(II1) = -1.7E+308
					End If
				Next II1
				TemporaryResults.RowLabels(0) = Me.Heading
				TemporaryResults.ColumnLabels(0) = Me.CaptionSuffix
		End Select

		' This value scales the difference interval and is copied per pair into ArcsineCritical.
		CriticalValue = DistributionFunctions.RegressionTableProbability(1.0 - TemporaryResults.ConfidenceLevel, TemporaryResults.TableCount, 10000.0) 'upper critical value

		For JJ = 1 To TemporaryResults.TableCount
			For KK = 1 To TemporaryResults.TableCount
				' Only these eleven matrices are reset to the sentinel, including the diagonal;
				' the interval and ratio matrices keep zero wherever a pair is skipped.
				TemporaryResults.OddsRatios(JJ, KK) = -1.7E+308
				TemporaryResults.Differences(JJ, KK) = -1.7E+308
				TemporaryResults.ArcsineDifferences(JJ, KK) = -1.7E+308
				TemporaryResults.ArcsineStdErrors(JJ, KK) = -1.7E+308
				TemporaryResults.BracketZ(JJ, KK) = -1.7E+308
				TemporaryResults.ArcsineZ(JJ, KK) = -1.7E+308
				TemporaryResults.DifferenceZ(JJ, KK) = -1.7E+308
				TemporaryResults.ArcsineCritical(JJ, KK) = -1.7E+308
				TemporaryResults.BracketPValues(JJ, KK) = -1.7E+308
				TemporaryResults.ArcsinePValues(JJ, KK) = -1.7E+308
				TemporaryResults.DifferencePValues(JJ, KK) = -1.7E+308
				' Both orders of a pair are filled, so (KK, JJ) holds the same tests as (JJ, KK)
				' with the differences negated.
				If (JJ <> KK) AndAlso (TemporaryResults.VarianceValues(JJ) <> -1.7E+308) AndAlso (TemporaryResults.VarianceValues(KK) <> -1.7E+308) Then
					' The reported difference uses raw proportions, while the test and interval
					' below shift each count by the adjustment and each total by twice it.
					TemporaryResults.Differences(JJ, KK) = TemporaryResults.VarianceValues(JJ) - TemporaryResults.VarianceValues(KK)
					X1 = TemporaryResults.MeanValues(JJ) + Me.Material.DifferenceAdjustment
					X2 = TemporaryResults.MeanValues(KK) + Me.Material.DifferenceAdjustment
					N1 = TemporaryResults.UpperValues(JJ) + Me.Material.DifferenceAdjustment * 2.0
					N2 = TemporaryResults.UpperValues(KK) + Me.Material.DifferenceAdjustment * 2.0
					P1 = X1 / N1
					P2 = X2 / N2
					StdErr = P1 * (1.0 - P1) / N1 + P2 * (1.0 - P2) / N2
					StdErr = Math.Sqrt(Math.Abs(StdErr))
					' Example with no adjustment: totals 50 and 50 and proportions 0.6 and 0.4
					' give StdErr = sqrt(0.0048 + 0.0048) ≈ 0.098 and Diff = 0.2.
					Diff = P1 - P2
					If (StdErr > 0.0) Then
						TemporaryResults.DifferenceZ(JJ, KK) = GlobalSettings.SqrtTwo * Math.Abs(Diff) / StdErr
						TemporaryResults.DifferencePValues(JJ, KK) = DistributionFunctions.SolveForParameter(TemporaryResults.DifferenceZ(JJ, KK), TemporaryResults.TableCount, 10000.0)
					End If
					' When StdErr is zero, the z and p-value keep the sentinel but the bounds are
					' still written and collapse to Diff. The bounds are clamped to [-1, 1], the
					' range of a difference of proportions.
					TemporaryResults.DifferenceLower(JJ, KK) = Diff - StdErr * CriticalValue / GlobalSettings.SqrtTwo
					TemporaryResults.DifferenceUpper(JJ, KK) = Diff + StdErr * CriticalValue / GlobalSettings.SqrtTwo
					If (TemporaryResults.DifferenceLower(JJ, KK) < -1.0) Then
						TemporaryResults.DifferenceLower(JJ, KK) = -1.0
					End If
					If (TemporaryResults.DifferenceUpper(JJ, KK) < -1.0) Then
						TemporaryResults.DifferenceUpper(JJ, KK) = -1.0
					End If
					If (TemporaryResults.DifferenceLower(JJ, KK) > 1.0) Then
						TemporaryResults.DifferenceLower(JJ, KK) = 1.0
					End If
					If (TemporaryResults.DifferenceUpper(JJ, KK) > 1.0) Then
						TemporaryResults.DifferenceUpper(JJ, KK) = 1.0
					End If
					' The same test is repeated with BracketAdjustment. ScanBracketLimits writes
					' the bracket bounds by reference even when a shifted total is not positive
					' and the z step is skipped.
					If (DisplayFlags(5) <> 0) Then
						X3 = TemporaryResults.MeanValues(JJ) + Me.Material.BracketAdjustment
						X4 = TemporaryResults.MeanValues(KK) + Me.Material.BracketAdjustment
						N3 = TemporaryResults.UpperValues(JJ) + Me.Material.BracketAdjustment * 2.0
						N4 = TemporaryResults.UpperValues(KK) + Me.Material.BracketAdjustment * 2.0
						P3 = X3 / N3
						P4 = X4 / N4
						If (N3 > 0.0 And N4 > 0.0) Then
							Diff2 = P3 - P4
							StdErr2 = P3 * (1.0 - P3) / N3 + P4 * (1.0 - P4) / N4
							StdErr2 = Math.Sqrt(Math.Abs(StdErr2))
							If (StdErr2 > 0.0) Then
								TemporaryResults.BracketZ(JJ, KK) = GlobalSettings.SqrtTwo * Math.Abs(Diff2) / StdErr2
								TemporaryResults.BracketPValues(JJ, KK) = DistributionFunctions.SolveForParameter(TemporaryResults.BracketZ(JJ, KK), TemporaryResults.TableCount, 10000.0)
							End If
						End If
						Call ScanBracketLimits(X3, N3, X4, N4, Me.Material.BracketSetting, TemporaryResults.ConfidenceLevel, TemporaryResults.TableCount, TemporaryResults.BracketLower(JJ, KK), TemporaryResults.BracketUpper(JJ, KK))
					End If
					' The odds ratio uses the raw proportions, while the statistic and the
					' ResolveBoundaryCase bounds use counts shifted by RatioAdjustment.
					If (DisplayFlags(7) <> 0) Then
						Call ComputeOddsRatio(TemporaryResults.VarianceValues(JJ), TemporaryResults.VarianceValues(KK), TemporaryResults.OddsRatios(JJ, KK))
						X5 = TemporaryResults.MeanValues(JJ) + Me.Material.RatioAdjustment
						X6 = TemporaryResults.MeanValues(KK) + Me.Material.RatioAdjustment
						N5 = TemporaryResults.UpperValues(JJ) + Me.Material.RatioAdjustment * 2.0
						N6 = TemporaryResults.UpperValues(KK) + Me.Material.RatioAdjustment * 2.0
						If (N5 > 0.0 And N6 > 0.0) Then
							TemporaryResults.RatioStatistics(JJ, KK) = ComputeDeviation(0, X5, N5, X6, N6)
							TemporaryResults.RatioPValues(JJ, KK) = DistributionFunctions.SolveForParameter(TemporaryResults.RatioStatistics(JJ, KK), TemporaryResults.TableCount, 10000.0)
						End If
						Call ResolveBoundaryCase(0, X5, N5, X6, N6, Me.Material.BoundaryMethod, HalfCritical, Multiplier, TemporaryResults.TableCount, TemporaryResults.RatioLower(JJ, KK), TemporaryResults.RatioUpper(JJ, KK))
					End If
					' The difference is signed, but both z branches below divide its absolute
					' value.
					TemporaryResults.ArcsineDifferences(JJ, KK) = TemporaryResults.Sizes(JJ) - TemporaryResults.Sizes(KK)
					' For equal totals n, the harmonic mean is n itself, so the error is
					' sqrt(Tolerance / (n + 0.5)); with n = 20 that is sqrt(820.70 / 20.5) ≈ 6.33,
					' which the unequal branch would also give.
					If (TemporaryResults.UpperValues(JJ) = TemporaryResults.UpperValues(KK)) Then
						HarmonicN = (1.0 / TemporaryResults.UpperValues(JJ) + 1.0 / TemporaryResults.UpperValues(KK)) / 2.0
						If (HarmonicN > 0.0) Then
							HarmonicN = 1.0 / HarmonicN
							TemporaryResults.ArcsineStdErrors(JJ, KK) = Math.Sqrt(Math.Abs(TemporaryResults.Tolerance / (HarmonicN + 0.5)))
							If (TemporaryResults.ArcsineStdErrors(JJ, KK) > 0.0) Then
								' This z uses the absolute difference, as the unequal-size
								' branch does.
								TemporaryResults.ArcsineZ(JJ, KK) = Math.Abs(TemporaryResults.ArcsineDifferences(JJ, KK)) / TemporaryResults.ArcsineStdErrors(JJ, KK)
								TemporaryResults.ArcsineCritical(JJ, KK) = CriticalValue
								TemporaryResults.ArcsinePValues(JJ, KK) = DistributionFunctions.SolveForParameter(TemporaryResults.ArcsineZ(JJ, KK), TemporaryResults.TableCount, 10000.0)
							End If
						End If
					ElseIf (TemporaryResults.UpperValues(JJ) > 0.0) And (TemporaryResults.UpperValues(KK) > 0.0) Then
						' Each group adds Tolerance/2 over its total plus 0.5; totals 10 and 30
						' give 39.08 + 13.45 ≈ 52.54, an error of about 7.25.
						HalfVariance = TemporaryResults.Tolerance / 2.0
						TemporaryResults.ArcsineStdErrors(JJ, KK) = Math.Sqrt(Math.Abs(HalfVariance / (TemporaryResults.UpperValues(JJ) + 0.5) + HalfVariance / (TemporaryResults.UpperValues(KK) + 0.5)))
						If (TemporaryResults.ArcsineStdErrors(JJ, KK) > 0.0) Then
							TemporaryResults.ArcsineZ(JJ, KK) = Math.Abs(TemporaryResults.ArcsineDifferences(JJ, KK)) / TemporaryResults.ArcsineStdErrors(JJ, KK)
							TemporaryResults.ArcsineCritical(JJ, KK) = CriticalValue
							TemporaryResults.ArcsinePValues(JJ, KK) = DistributionFunctions.SolveForParameter(TemporaryResults.ArcsineZ(JJ, KK), TemporaryResults.TableCount, 10000.0)
						End If
					End If
				End If
			Next KK
		Next JJ

	End Sub

	''' <summary>
	''' Each odds is p/(1 - p), set to 1e7 once p reaches 1, and a second odds of zero is replaced
	''' by 1e-7 as divisor. For example, 0.75 against 0.5 gives 3, 0.75 against 0 gives 3e7, and 1
	''' against 1 gives 1; only OddsRatio is written.
	''' </summary>
	Public Sub ComputeOddsRatio(ByRef FirstProportion As Double, ByRef SecondProportion As Double, ByRef OddsRatio As Double)

		Dim Odds1 As Double
		If FirstProportion < 1.0 Then
			Odds1 = FirstProportion / (1.0 - FirstProportion)
		Else
			Odds1 = 10000000.0
		End If

		Dim Odds2 As Double
		If SecondProportion < 1.0 Then
			Odds2 = SecondProportion / (1.0 - SecondProportion)
		Else
			Odds2 = 10000000.0
		End If

		If Odds2 > 0.0 Then
			OddsRatio = Odds1 / Odds2
		Else
			OddsRatio = Odds1 / 0.0000001
		End If

	End Sub


End Class
End Namespace
