' Computes per-term statistics from a packed tensor of symmetric matrices, then the squared
' multiple correlation of each variable against all the others. Each active term that has a linked
' term has its tensor slice and the linked slice unpacked into full square matrices.
' ComputeWeightedProjection reduces those two matrices to Weights, which are summarised into
' Deviations, Totals, Accumulators and Results. Slice ErrorTerm is then scaled to a correlation
' matrix and eigen-decomposed to fill Outputs. PollForCancel is called between stages, and the
' work matrices are erased at the end.
Namespace Reporting

	Partial Friend NotInheritable Class DesignBuilder


		Private Sub Calculate()
			With _panel : StyleMapper.AppendLine(.RichTextBox_Notes, _messages(87)) : End With

			ReDim WorkMatrixA(LastIndex, LastIndex)
			ReDim WorkMatrixB(LastIndex, LastIndex)
			ReDim Weights(LastIndex)

			' ReDim without Preserve zeroes these arrays, so the sums below start from 0 and any
			' term that is skipped keeps 0 in every one of them.
			ReDim Deviations(ErrorTerm)
			ReDim Totals(ErrorTerm)
			ReDim Accumulators(ErrorTerm)
			ReDim Results(ErrorTerm)
			' Entries run 1 to ErrorTerm, but only entries below ErrorTerm are projected. Entry
			' ErrorTerm is the slice the correlation matrix is built from below.
			For ColCursor = 1 To ErrorTerm
				' CurrentCount is reset to 1 on each pass, so a term that is skipped leaves it at
				' 1.
				CurrentCount = 1
				ChartHelpers.PollForCancel()

				If ColCursor < ErrorTerm Then
					If ActiveFlags(ColCursor) = 1 Then

						CurrentLabel = TermNames(ColCursor, 0)
						CurrentCount = TermDF(ColCursor)
						CurrentWeight = CurrentCount
						If LinkedIndices(ColCursor) > 0 Then
							If LinkedIndices(ColCursor) = ErrorTerm Then
								LastWeight = TermDF(ErrorTerm)
							Else
								LastWeight = TermDF(LinkedIndices(ColCursor))
							End If

							' MapTriangularIndex turns the (row, column) pair into the two Tensor
							' indices of the packed entry. Writing both halves from that one entry
							' yields a full symmetric matrix.
							For Offset = 1 To LastIndex
								For ColumnCounter = Offset To LastIndex
									MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter, LayerIndexD, LayerIndexC)
									WorkMatrixA(Offset, ColumnCounter) = Tensor(ColCursor, LayerIndexD, LayerIndexC)
									WorkMatrixA(ColumnCounter, Offset) = Tensor(ColCursor, LayerIndexD, LayerIndexC)
								Next ColumnCounter
							Next Offset

							ChartHelpers.PollForCancel()

							For Offset = 1 To LastIndex
								For ColumnCounter = Offset To LastIndex
									MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter, LayerIndexD, LayerIndexC)
									WorkMatrixB(Offset, ColumnCounter) = Tensor(LinkedIndices(ColCursor), LayerIndexD, LayerIndexC)
									WorkMatrixB(ColumnCounter, Offset) = Tensor(LinkedIndices(ColCursor), LayerIndexD, LayerIndexC)
								Next ColumnCounter
							Next Offset
							ChartHelpers.PollForCancel()

							' Both degrees of freedom must be positive, or the term keeps its
							' zeroed entries.
							If CurrentWeight > 0.0# And LastWeight > 0.0# Then
								If ErrorTerm = LinkedIndices(ColCursor) Then
									RotationSign = (-1)
								Else
									RotationSign = 0
								End If
								MatrixRoutines.ComputeWeightedProjection(LastIndex, WorkMatrixA, WorkMatrixB, Weights, GlobalSettings.ChartScale)
								' For weights 1 and 3, Deviations becomes 1/2 × 1/4 = 0.125,
								' Totals becomes 4, Accumulators becomes 0.5 + 0.75 = 1.25, and
								' Results takes Weights(1).
								Deviations(ColCursor) = 1.0#
								For Offset = 1 To LastIndex
									Deviations(ColCursor) = Deviations(ColCursor) * 1.0# / (1.0# + Weights(Offset))
									Totals(ColCursor) = Totals(ColCursor) + Weights(Offset)
									Accumulators(ColCursor) = Accumulators(ColCursor) + Weights(Offset) / (1.0# + Weights(Offset))
								Next Offset
								Results(ColCursor) = Weights(1)
							End If
							ChartHelpers.PollForCancel()
						End If
					End If
				End If
			Next ColCursor

			ReDim Sums(LastIndex)
			ReDim Outputs(LastIndex)
			ReDim Magnitudes(LastIndex)
			ReDim Flags(LastIndex)
			For Offset = 1 To LastIndex
				ChartHelpers.PollForCancel()
				For ColumnCounter = Offset To LastIndex
					MatrixPrintHelpers.MapTriangularIndex(Offset, ColumnCounter, LayerIndexD, LayerIndexC)
					MatrixPrintHelpers.MapTriangularIndex(Offset, Offset, RowIndexB, ColumnRef)
					MatrixPrintHelpers.MapTriangularIndex(ColumnCounter, ColumnCounter, RowIndexA, LayerIndexA)

					' Dividing the covariance by the product of the two standard deviations gives
					' a correlation. When that product is at or below ChartScale, the entry is set
					' to 0 instead of being divided.
					ScratchValue = Math.Sqrt(Tensor(ErrorTerm, RowIndexA, LayerIndexA)) * Math.Sqrt(Tensor(ErrorTerm, RowIndexB, ColumnRef))
					If (ScratchValue > GlobalSettings.ChartScale) Then
						ScratchValue = Tensor(ErrorTerm, LayerIndexD, LayerIndexC) / ScratchValue
					Else
						ScratchValue = 0.0#
					End If
					WorkMatrixB(Offset, ColumnCounter) = ScratchValue
					WorkMatrixB(ColumnCounter, Offset) = ScratchValue
					' Off-diagonal correlations within ChartScale of 1 mark both variables, and
					' their Outputs are later forced to 1.
					If Math.Abs(ScratchValue - 1.0#) < GlobalSettings.ChartScale Then
						If (Offset <> ColumnCounter) Then
							Flags(Offset) = 1
							Flags(ColumnCounter) = 1
						End If
					End If
				Next ColumnCounter
			Next Offset

			MatrixPrintHelpers.EigenDecomposition(LastIndex, 1, WorkMatrixB, Magnitudes, WorkMatrixA)
			For ColCursor = 1 To LastIndex
				For ColumnIndex3 = 1 To LastIndex
					If Magnitudes(ColumnIndex3) > GlobalSettings.ChartScale Then
						' Summing v² / λ over eigenvalues above ChartScale gives the diagonal of
						' the inverse correlation matrix while skipping near-singular directions.
						' Smaller eigenvalues are zeroed in place in Magnitudes.
						Outputs(ColCursor) = Outputs(ColCursor) + WorkMatrixA(ColCursor, ColumnIndex3) / Magnitudes(ColumnIndex3) * WorkMatrixA(ColCursor, ColumnIndex3)
					Else
						Magnitudes(ColumnIndex3) = 0.0#
					End If

				Next ColumnIndex3
				If Outputs(ColCursor) <> 0.0# Then
					' 1 − 1/diagonal is the squared multiple correlation. With two variables
					' correlated at 0.6, the diagonal is 1/(1 − 0.36) = 1.5625, which gives 0.36.
					Outputs(ColCursor) = 1.0# - 1.0# / Outputs(ColCursor)
				Else
					Outputs(ColCursor) = 0.0#
				End If

				If Flags(ColCursor) = 1 Then
					Outputs(ColCursor) = 1.0#
				End If

			Next ColCursor
			ChartHelpers.PollForCancel()
			' Only the work buffers are erased; Magnitudes, Outputs and the per-term arrays are
			' left filled.
			Erase WorkMatrixA
			Erase WorkMatrixB
			Erase Weights

		End Sub
	End Class
End Namespace
