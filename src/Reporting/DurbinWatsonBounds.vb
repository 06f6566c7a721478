' Moments of the Durbin-Watson statistic are computed from the regressors alone, and the observed
' value in Total.DW is then placed in a fitted beta distribution. The regressor columns are
' centered and their cross-product matrix is inverted. Cross-products of first and second
' differences are accumulated and multiplied by that inverse, and their traces give Ed and VD.
' Total carries MaxN, XType and DW in and receives Ed, VD, P, Q and both probabilities.
Namespace Reporting
Module DurbinWatsonBounds
	' Computes the mean and variance of the Durbin-Watson d statistic and the
	' probabilities of positive and negative serial correlation from a beta approximation.
	Public Sub ComputeProbabilities(ByRef n As Integer, ByRef k As Integer, ByRef NQ As Integer, ByRef Q() As Double, ByRef XY(,) As Double, ByRef Total As Reporting2.DWType)
		' These sentinels stay in place when a guard exits early or when VD is not positive.
		Total.PosProb = -1.7E+308
		Total.NegProb = -1.7E+308
		If Total.MaxN < n Then Exit Sub
		If NQ = 1 Then Exit Sub
		If k < 1 Then Exit Sub
		If n < 2 Then Exit Sub
		' These guards require at least k+2 observations, so n-k-1 and n-k+1 are positive
		' divisors.
		If k + 1 >= n Then Exit Sub

		Dim Inverse(,) As Double
		Dim Determinant As Double
		Dim I, J, Row As Integer
		Dim Means() As Double
		Dim NDbl As Double
		Dim KDbl As Double = k
		NDbl = n
		ReDim Means(k)
		Dim TraceTerm, BetaSum, VarTerm, MeanTerm, VarBase As Double
		Dim TraceSecond As Double
		Dim TraceFirst As Double
		Dim SumSquares As Double
		Dim DiffDiff() As Double
		Dim Centered(,), SecondDiffSS(,), FirstDiffSS(,), CrossProd(,) As Double
		Dim SecondDiffProd(,) As Double = Nothing
		Dim FirstDiffProd(,) As Double = Nothing
		Dim Diff(), PrevDiff() As Double

		' When XType is nonzero, only column k is filled, from Q, and the other mean slots stay
		' zero.
		If Total.XType = 0 Then
			For Row = 1 To n
				For I = 1 To k
					Means(I) = Means(I) + XY(I, Row)
				Next
			Next
		Else
			For Row = 1 To n
				Means(k) = Means(k) + Q(Row)
			Next
		End If
		For I = 1 To k
			Means(I) = Means(I) / NDbl
		Next

		ReDim Centered(k, n)
		ReDim CrossProd(k, k)
		ReDim Inverse(k, k)
		For Row = 1 To n
			If Total.XType = 0 Then
				For I = 1 To k
					Centered(I, Row) = XY(I, Row) - Means(I)
				Next
			Else
				Centered(k, Row) = Q(Row) - Means(k)
			End If
			' Only the upper triangle is summed; the loop below mirrors it.
			For I = 1 To k
				For J = I To k
					CrossProd(I, J) = CrossProd(I, J) + Centered(I, Row) * Centered(J, Row)
				Next
			Next
		Next
		For I = 1 To k
			For J = I + 1 To k
				CrossProd(J, I) = CrossProd(I, J)
			Next
			For J = 1 To k
				Inverse(I, J) = CrossProd(I, J)
			Next
		Next
		' The copy in Inverse is replaced in place by its inverse.
		MatrixPrintHelpers.InvertWithDeterminant(Inverse, k, Determinant, GlobalSettings.ChartScale)

		ReDim FirstDiffSS(k, k)
		ReDim SecondDiffSS(k, k)
		ReDim Diff(k)
		ReDim PrevDiff(k)
		ReDim DiffDiff(k)
		For Row = 2 To n
			For I = 1 To k
				Diff(I) = Centered(I, Row - 1) - Centered(I, Row)
			Next
			For I = 1 To k
				For J = I To k
					FirstDiffSS(I, J) = FirstDiffSS(I, J) + Diff(I) * Diff(J)
				Next
			Next
			' A second difference needs two first differences, so it starts at row 3 and yields
			' n-2 terms.
			If Row > 2 Then
				For I = 1 To k
					DiffDiff(I) = PrevDiff(I) - Diff(I)
				Next
				For I = 1 To k
					For J = I To k
						SecondDiffSS(I, J) = SecondDiffSS(I, J) + DiffDiff(I) * DiffDiff(J)
					Next
				Next
			End If
			For I = 1 To k
				PrevDiff(I) = Diff(I)
			Next
		Next
		For I = 1 To k
			For J = I + 1 To k
				FirstDiffSS(J, I) = FirstDiffSS(I, J)
				SecondDiffSS(J, I) = SecondDiffSS(I, J)
			Next
		Next

		MatrixPrintHelpers.MultiplyMatrices2(0, k, k, k, FirstDiffSS, Inverse, FirstDiffProd)
		MatrixPrintHelpers.MultiplyMatrices2(0, k, k, k, SecondDiffSS, Inverse, SecondDiffProd)
		For I = 1 To k
			TraceFirst += FirstDiffProd(I, I)
			TraceSecond += SecondDiffProd(I, I)
			For J = 1 To k
				SumSquares += FirstDiffProd(I, J) * FirstDiffProd(J, I)
			Next
		Next

		' For example, n=10 gives MeanTerm 18 and VarBase 52.
		MeanTerm = 2 * (NDbl - 1)
		VarBase = 2 * (3 * NDbl - 4)
		TraceTerm = MeanTerm - TraceFirst
		Total.Ed = TraceTerm / (NDbl - KDbl - 1)
		Total.VD = 2 / (NDbl - KDbl - 1) / (NDbl - KDbl + 1)
		VarTerm = VarBase - 2 * TraceSecond + SumSquares
		Total.VD = Total.VD * (VarTerm - TraceTerm * Total.Ed)
		If Total.VD > 0 Then
			' d/4 is fitted as a beta with mean Ed/4, e.g. Ed=2 and VD=0.4 give BetaSum 9 and
			' P=Q=4.5.
			BetaSum = Total.Ed * (4 - Total.Ed) / Total.VD - 1
			Total.P = BetaSum / 4 * Total.Ed
			Total.Q = BetaSum - Total.P
			Total.PosProb = DistributionFunctions.BetaCdfSeries(Total.DW / 4, Total.P, Total.Q)
			' NegProb reflects DW about 2 before applying the same CDF.
			Total.NegProb = DistributionFunctions.BetaCdfSeries((4 - Total.DW) / 4, Total.P, Total.Q)
		End If
	End Sub

	Public Sub Placeholder()
	End Sub

End Module
End Namespace
