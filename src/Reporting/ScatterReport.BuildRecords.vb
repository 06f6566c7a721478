Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Drawing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.CalcEngine
Imports FarPoint.Win
Imports GrapeCity.Spreadsheet


Namespace Reporting
Partial Friend NotInheritable Class ScatterReport

	Private Sub BuildRecords()
		'In this subroutine, we will take the least squares factors resulting from PCATR and factor them to the specified (or adaptive) tolerance.
		'This places the factors in a skewed solution.

		'     Redimension the arrays.
		ReDim Records(0).Observations(SampleTotal)
		ReDim Records(0).Sums(SampleTotal)
		ReDim ColumnAverages(SampleTotal)

		'     The elements of the residual correlation matrix are reduced by the
		' least squares factors. This creates a set of variables for which
		' the factors are actually the principal components.
		' The variable vectors for each extracted component are copied into
		' the DV array first variable for each root.

		For LoopIndex = 1 To SampleTotal Step 1
			ColumnAverages(LoopIndex) = DesignMatrix(LoopIndex, CurrentColumn)
		Next LoopIndex

		'Since the data has been standardized, the variance will equal 1.
		ReDim ColumnSums(SampleTotal)


		MatrixRoutines.MultiplyMatrixVector(1, SampleTotal, SampleTotal,
		 ProjectionMatrix, ColumnAverages, ColumnSums)

		'To speed up subsequent iterations, we obtain the estimated inverse variance.
		For LoopIndex = 1 To SampleTotal Step 1
			' Weights at or below ChartScale leave their entry at the zero set by ReDim.
			If Weights(LoopIndex) > GlobalSettings.ChartScale Then
				Records(0).Sums(LoopIndex) = ColumnSums(LoopIndex) / Weights(LoopIndex)
			End If
		Next LoopIndex

		'     Here we want to extract ROOTMAX roots if the process does not
		' terminate on its own before then or if FACMAX is not met. First,
		' set CurrentFactor to zero.

		CurrentFactor = 0

		'     We will take each one, factor it and multiply it out of the DV and DU
		' arrays. The new DV and DU arrays are then used to find the next root.
		ComputeRecordStatistics()

		'     For adaptive typing we limit the absolute values of the respecive variables
		' to alphamax (usually 5.)

		If HasData > 0 Then

			IterationCount = 0        'Initialize number of iterations.
			LambdaValue = 0             'Initialize initial estimate of root.
			' Residual variance of the unshrunk fit in Records(0). The divisor is positive only
			' when ObservationCount exceeds SampleTotal + 1.
			Scale = Records(0).Asymmetry2 / (ObservationCount - SampleTotal - 1)             'Adjusted degrees of freedom.
			Tolerance = 0             'Initialize convergence criterion.

			ReDim RecordMeans(SampleTotal)
			ReDim RecordDeviations(SampleTotal)

			For LoopIndex = 1 To SampleTotal Step 1
				RecordMeans(LoopIndex) = Records(0).Sums(LoopIndex)
				' Only positive weights add to the sum, but the average below still divides by
				' SampleTotal.
				If Weights(LoopIndex) > 0 Then Tolerance = Tolerance + (1 / Weights(LoopIndex))
			Next LoopIndex

			'This is called adaptive step size. Other step sizes can be used as well.
			Tolerance = Tolerance / SampleTotal
			' Turns the mean inverse weight into a convergence limit. Example: a mean of 0.5 gives
			' 20 * 0.5^-1.3, about 49.2.
			If Tolerance > 0 Then Tolerance = 20 * Math.Pow(Tolerance, -1.3)

			Do
				IterationCount = IterationCount + 1

				For LoopIndex = 1 To SampleTotal Step 1
					If (Weights(LoopIndex) + LambdaValue) > GlobalSettings.ChartScale Then
						' Shrinks each coefficient by w / (w + lambda). With lambda at 0 on the
						' first pass it returns the unshrunk values; w = 4 and lambda = 1 give a
						' factor of 0.8.
						RecordMeans(LoopIndex) = Records(0).Sums(LoopIndex) * Weights(LoopIndex) / (Weights(LoopIndex) + LambdaValue)
					End If
				Next LoopIndex

				MatrixRoutines.MultiplyMatrixVector(0, SampleTotal, SampleTotal, ProjectionMatrix,
				 RecordMeans, RecordDeviations)

				'     Now we start an iterative process to refine the estimate of the root.
				SumSquares = 0

				For LoopIndex = 1 To SampleTotal Step 1
					SumSquares = SumSquares + RecordDeviations(LoopIndex) * RecordDeviations(LoopIndex)
				Next LoopIndex

				'Estimate the next root.
				NewStep = SampleTotal * Scale / SumSquares
				' An estimate above 1 is replaced by half the previous one, so the first pass
				' yields 0 in that case.
				If NewStep > 1 Then NewStep = LambdaValue / 2

				If LambdaValue > 0 Then             'Check for convergence.
					Convergence = Math.Abs(NewStep - LambdaValue) / LambdaValue
				Else
					' A placeholder large enough that the first pass ends only on the iteration
					' limit, or when Tolerance exceeds 10000.
					Convergence = 10000
				End If
				LambdaValue = NewStep             'Store the latest estimate of this root
			Loop Until (IterationCount >= MaxIterationLimit Or Convergence < Tolerance)

			'     We will now determine the optimal root to go into the reduced
			' correlation matrix for the next iteration (partialling pivot)

			PointCount = PointCount + 1             'Increment number of roots.
			If PointCount > Capacity Then
				Capacity = Capacity + 100
				ReDim Preserve ResultValues(Capacity)
			End If

			' With DebugFlag at 0, SelectedValue keeps whatever value it already held.
			If DebugFlag <> 0 Then SelectedValue = NewStep

			ResultValues(PointCount) = NewStep
			' Only the first PointCount entries take part in the sort.
			ArraySorter.SortLeadingDoubles(PointCount, ResultValues)

			MaxValue = 0                'Initialize the last root extracted.
			NonZeroCount = 0                'Initialize the number of nonzero roots.
			For ItemCursor = 1 To PointCount
				If ResultValues(ItemCursor) > 0 Then
					NonZeroCount = NonZeroCount + 1
					' Positive roots go to Records(1..NonZeroCount) in sorted order, and zero or
					' negative ones are dropped. Records must already have that many entries,
					' since it is resized only afterwards.
					Records(NonZeroCount).Dispersion2 = ResultValues(ItemCursor)
					MaxValue = ResultValues(ItemCursor)
				End If
			Next ItemCursor
			PointCount = NonZeroCount        'Store number of nonzero roots.
			' Preserve keeps Records(0), the unshrunk fit.
			ReDim Preserve Records(PointCount)
		End If

		'     If there are more roots to extract, we get the DV and DU arrays
		' ready for the next iteration. THIS IS THE PARTIALING PIVOT PROCESS.

		System.Array.Clear(ResultValues, 0, ResultValues.Length)
		' The last record is the default when no root equals SelectedValue exactly. With no roots
		' this is 0, so the label uses Records(0).
		BaseIndex = PointCount

		' ComputeRecordStatistics reads CurrentFactor, so this loop variable also selects which
		' record it fills.
		For CurrentFactor = 1 To PointCount
			If Records(CurrentFactor).Dispersion2 = SelectedValue Then BaseIndex = CurrentFactor

			'were going to use the variable vectors (as they exist in DV) for factoring subsequent roots. However, first we must
			'compute the elements of DU. Then we can use them to set up the DV array for the next root.
			ReDim Records(CurrentFactor).Sums(SampleTotal)
			For LoopIndex = 1 To SampleTotal Step 1
				If Weights(LoopIndex) + Records(CurrentFactor).Dispersion2 > GlobalSettings.ChartScale Then Records(CurrentFactor).Sums(LoopIndex) = Records(0).Sums(LoopIndex) * Weights(LoopIndex) / (Weights(LoopIndex) + Records(CurrentFactor).Dispersion2)
			Next LoopIndex

			ComputeRecordStatistics()
		Next CurrentFactor

		'Find the optimal root for the ordinary pivots.
		CurrentFactor = BaseIndex
		' The label combines a string-table entry with the root chosen at BaseIndex.
		ReportPrefix = StringTable.ReadString(1326175) & ListSamples.FormatNumberValue(Records(CurrentFactor).Dispersion2, FormatCodes(2))
	End Sub

	Private Sub ComputeRecordStatistics()

		'     Call PARTIAL to get new least squares factor.
		MatrixRoutines.MultiplyMatrixVector(0, SampleTotal, SampleTotal, ProjectionMatrix,
		 Records(CurrentFactor).Sums, Records(CurrentFactor).Observations)

		ReDim Records(CurrentFactor).Medians(SampleTotal)
		For LoopIndex = 1 To SampleTotal Step 1             'Weighted Sum of Squares.
			' Becomes w / (w + k)^2, and stays 0 when the square is 0. Example: w = 4 and k = 1
			' give 4 / 25 = 0.16.
			LeverageWeight = Math.Pow(Weights(LoopIndex) + Records(CurrentFactor).Dispersion2, 2)             'Weighted Sum of Squares.
			If LeverageWeight > 0 Then LeverageWeight = Weights(LoopIndex) / LeverageWeight

			For InnerCursor = 1 To SampleTotal Step 1
				' Relies on the zeroed array from the ReDim above.
				Records(CurrentFactor).Medians(InnerCursor) = Records(CurrentFactor).Medians(InnerCursor) + (Math.Pow(ProjectionMatrix(InnerCursor, LoopIndex), 2) * LeverageWeight)
			Next InnerCursor
		Next LoopIndex

		For LoopIndex = 1 To SampleTotal Step 1
			' Adds onto whatever Peakedness already holds for this record.
			Records(CurrentFactor).Peakedness = Records(CurrentFactor).Peakedness + Records(CurrentFactor).Observations(LoopIndex) * DesignMatrix(LoopIndex, CurrentColumn)
		Next LoopIndex

		DegreesFreedomAdjusted = ObservationCount - 1
		' With standardized data the total sum of squares is n - 1. Example: n = 21 and a sum of
		' 0.6 give 12 here, 8 for Asymmetry2 and 0.6 for Lowest.
		Records(CurrentFactor).Peakedness = Records(CurrentFactor).Peakedness * DegreesFreedomAdjusted             'Weighted Sum of Products.
		Records(CurrentFactor).Asymmetry2 = DegreesFreedomAdjusted - Records(CurrentFactor).Peakedness             'Intermediate value of error sum of squares.
		Records(CurrentFactor).Lowest = Records(CurrentFactor).Peakedness / DegreesFreedomAdjusted             'Determining the proportion of the V for each variable that remains in the ERROR.
		' Uses the absolute value so the square root never sees a negative argument.
		Records(CurrentFactor).Highest = Math.Sqrt(Math.Abs(ColumnWeights(CurrentColumn) * (1 - Records(CurrentFactor).Lowest) / (ObservationCount - CurrentColumn)))             'Sample standard error of the root for this variable.
		ReDim Records(CurrentFactor).Quartiles(SampleTotal)
		ReDim Records(CurrentFactor).Percentiles(SampleTotal)

		For LoopIndex = 0 To SampleTotal Step 1
			If LoopIndex = 0 Then
				' The intercept starts from Coefficients(CurrentColumn), and each slope times its
				' Coefficients entry is subtracted from it below.
				Records(CurrentFactor).Quartiles(0) = Coefficients(CurrentColumn)             'Sample standard scores.
			Else
				' Rescales the coefficient by the square root of the ratio of the two
				' ColumnWeights.
				Records(CurrentFactor).Quartiles(LoopIndex) = Records(CurrentFactor).Observations(LoopIndex) * Math.Sqrt(Math.Abs(ColumnWeights(CurrentColumn) / ColumnWeights(LoopIndex)))             'Sample standard scores.
				Records(CurrentFactor).Quartiles(0) = Records(CurrentFactor).Quartiles(0) - (Records(CurrentFactor).Quartiles(LoopIndex) * Coefficients(LoopIndex))             'Sample standard scores.
				Records(CurrentFactor).Percentiles(LoopIndex) = Math.Sqrt(Records(CurrentFactor).Medians(LoopIndex) / ColumnWeights(LoopIndex)) * Records(CurrentFactor).Highest
			End If
		Next LoopIndex
	End Sub
End Class
End Namespace
